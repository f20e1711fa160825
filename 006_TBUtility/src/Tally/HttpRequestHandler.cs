/*
 * Sends XML requests to Tally over HTTP, queries it over ODBC, and turns exported ledger envelopes
 * into tax classification and party lists. HttpRequestHandler builds a web request with an
 * optional proxy, posts UTF-8 XML, and maps the HTTP status into a TallyResult. It also keeps one
 * ODBC connection per instance, guarded by the CheckTally flag. LedgerMaster fills CompanyName
 * when it is empty, builds TDL export envelopes, and sends them with itself through
 * TallyMessageParser.GetTallyResponse. It then walks the ENVELOPE/BODY/DATA/COLLECTION/LEDGER
 * nodes. Results build up in instance fields that each public fetch resets first, and most
 * per-ledger failures are swallowed or shown in a message box rather than thrown.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Net;
using System.Windows.Forms;
using GSTEntity.Tally;
using System.IO;
using System.Xml;
using GSTUtility;
using System.Data.Odbc;
using System.Data;
using GSTBLL;
using GSTEntity;
using TBUtility.Tally;

namespace TBUtility.Tally
{
    /// <summary>
    /// class use to send XML Request to Tally untill calling process explicitly kill this will be there.
    /// also class contains some protocted method used for tally conenction to communicate with tally.
    /// </summary>
    public class HttpRequestHandler
    {
        /// <summary>
        /// _httpurl is the address every request goes to, and _TallyPort is spliced into the ODBC
        /// connection strings. Neither is assigned in this class, so they have to hold values
        /// before GetHttpWebRequest or getTallyConnection runs. WebRequest.Create throws on a null
        /// address. The proxy fields are read by GetHttpWebRequest through their Length, so they
        /// must not be null.
        /// </summary>
        protected internal string _TallyPort, _httpurl, _ProxyUserName, _ProxyUserPwd, _ProxyServer, _ProxyPort;
        /// <summary>
        /// Request timeout in seconds. initValue sets it to 3600, which GetHttpWebRequest turns
        /// into 3,600,000 milliseconds.
        /// </summary>
        private int _TimeOutSeconds;
        /// <summary>
        /// Connection shared by getTallyConnection and ExecuteQuery. It is replaced on each
        /// connection attempt and stays open between queries.
        /// </summary>
        private OdbcConnection TCPconnect;
        /// <summary>
        /// Becomes true once an ODBC open succeeds. From then on getTallyConnection skips
        /// reconnecting, and ExecuteQuery runs its query only while this is true.
        /// </summary>
        private bool CheckTally = false;


        /// <summary>
        /// Usse to initialize Proxy details which will be used on over-ride properties 
        /// or setter property of Http base class.
        /// </summary>
        /// <param name="ProxyServer">Sets your proxy server name</param>
        /// <param name="ProxyPort">Sets your proxy server port</param>
        /// <param name="ProxyUserName">Sets the proxy user id</param>
        /// <param name="ProxyUserPwd">Sets the proxy password</param>
        protected HttpRequestHandler(string ProxyServer = "",
            string ProxyPort = "",
            string ProxyUserName = "", string ProxyUserPwd = "")
        {
            // With the default empty values no proxy is used, because GetHttpWebRequest attaches
            // one only when the server name has length.
            initValue(ProxyServer, ProxyPort, ProxyUserName, ProxyUserPwd);
        }


        /// <summary>
        /// Stores the proxy settings as given and fixes the timeout. Passing null for any proxy
        /// value makes GetHttpWebRequest fail with a NullReferenceException when it checks Length.
        /// </summary>
        private void initValue(string ProxyServer = "",
            string ProxyPort = "",
            string ProxyUserName = "", string ProxyUserPwd = "")
        {
            this._TimeOutSeconds = 3600;
            _ProxyPort = ProxyPort;
            _ProxyServer = ProxyServer;
            _ProxyUserName = ProxyUserName;
            _ProxyUserPwd = ProxyUserPwd;
        }

        /// <summary>
        /// Gets Default Http web request based on inputs provided with over-roding properties of Http base
        /// class. That contain various connection properties.Basic properties like timeout,forwarding are 
        /// always set as per default inputs. the connection will use this input prameters to intialize over-riding 
        /// properties.
        /// </summary>
        protected HttpWebRequest GetHttpWebRequest()
        {
            // The cast to HttpWebRequest only succeeds for http or https addresses; any other
            // scheme gives an InvalidCastException here.
            HttpWebRequest httpRequest = (HttpWebRequest)WebRequest.Create(_httpurl);
            // Timeout is in milliseconds, so the seconds set in initValue are converted here.
            httpRequest.Timeout = _TimeOutSeconds * 1000;
            httpRequest.UserAgent = "Code Sample Web Client";
            // With redirects disabled, a 3xx reply comes back as the response itself. Its status
            // code is then what BuildResponse maps into a ReturnStatus.
            httpRequest.AllowAutoRedirect = false;
            if (_ProxyServer.Length > 0)
            {
                // The proxy address joins server and port with a colon: server S and port P give
                // "S:P". An empty port still leaves the trailing colon.
                WebProxy Data = new WebProxy(string.Format("{0}:{1}", _ProxyServer, _ProxyPort));
                if (_ProxyUserName.Length > 0)
                {
                    // Credentials are attached only when both user name and password are
                    // non-empty. Otherwise the proxy is used with no credentials.
                    if (_ProxyUserPwd.Length > 0)
                    {
                        NetworkCredential networkCredential = new NetworkCredential(_ProxyUserName, _ProxyUserPwd);
                        Data.Credentials = networkCredential;
                    }
                }
                httpRequest.Proxy = Data;
            }
            httpRequest.KeepAlive = true;
            return httpRequest;
        }

        /// <summary>
        /// Builds the Tally result from the HTTP response.
        /// </summary>
        /// <exception cref="System.Exception">Exception may be thrown by any type of code execution within method.</exception>
        /// <example> This sample shows how to call the <see cref="BuildResponse"/> method.
        /// <code>
        /// BuildResponse();
        /// </code>
        /// </example>
        protected virtual TallyResult BuildResponse(HttpWebResponse response)
        {
            TallyResult objTallyResult = new TallyResult();
            // Formatting the status code with "D" gives its number, and that number is cast
            // straight to ReturnStatus: 200 OK becomes (ReturnStatus)200. The checks below compare
            // that raw value with the enum members.
            objTallyResult.Status = (ReturnStatus)Convert.ToInt32(response.StatusCode.ToString("D"));
            StreamReader strReader = new StreamReader(response.GetResponseStream());

            // A success status is turned into Pending, and the whole body is read into Message
            // before the other status checks run.
            if (objTallyResult.Status == ReturnStatus.Success)
            {
                objTallyResult.Status = ReturnStatus.Pending;
                try
                {
                    objTallyResult.Message = strReader.ReadToEnd();
                }
                catch (Exception)
                {
                    throw;
                }
            }
            // Unauthorised and Error end in an exception, so no result is returned for them. When
            // this runs inside POSTRequest, its catch turns the exception into a result with
            // status Other.
            if (objTallyResult.Status == ReturnStatus.Unauthorised || objTallyResult.Status == ReturnStatus.Error)
            {
                objTallyResult.Status = ReturnStatus.Unknown;
                frmMessageBox.ShowMessage(objTallyResult.Message, string.Format("Something is wrong for HTTP Status Code : {0}", response.StatusCode));
                throw new TallyConnectionException();
            }
            // ForceStop is reported as an HttpConnectionException carrying the numeric status, not
            // as a returned result.
            if (objTallyResult.Status == ReturnStatus.ForceStop)
            {
                throw new HttpConnectionException(string.Format("User forcefull stop the fecthing data operation: {0}", response.StatusCode));
            }

            // Reads whatever is left of the stream into Response, then closes the reader. In the
            // success path Message has already consumed the body.
            objTallyResult.Response = strReader.ReadToEnd();
            strReader.Close();
            strReader.Dispose();
            strReader = null;
            return objTallyResult;
        }

        /// <summary>
        /// Used to Send Commands to Tally and Recieves response as per the properties defined.
        /// </summary>
        /// <param name="RequestQuery">Sets the tally request query in XML format to communicate with Tally</param>
        /// <returns>Returns the Tally request response</returns>
        /// <example> This sample shows how to call the <see cref="POSTRequest"/> method.
        /// <code>
        /// POSTRequest();
        /// </code>
        /// </example>
        /// <exception cref="System.Exception">Exception may be thrown by any type of methods within method.</exception>
        public TallyResult POSTRequest(string RequestQuery)
        {
            TallyResult objTallyResult;
            // The request inherits the URL, the one-hour timeout, keep-alive and any proxy from
            // GetHttpWebRequest.
            HttpWebRequest httpRequest = this.GetHttpWebRequest();
            httpRequest.Method = "POST";
            // ContentLength must be the byte count of the UTF-8 text, not the character count: a
            // query containing "é" is one byte longer than its length in characters.
            byte[] bytes = Encoding.UTF8.GetBytes(RequestQuery);
            httpRequest.ContentLength = bytes.Length;
            HttpWebResponse httpResponse;
            try
            {
                // If writing the body fails, the user sees a message and execution still continues
                // to GetResponse. Any failure there is then handled by the second catch.
                Stream myStream = httpRequest.GetRequestStream();
                myStream.Write(bytes, 0, bytes.Length);
                myStream.Close();
            }
            catch (Exception Ex1)
            {
                frmMessageBox.ShowMessage("Kindly Check Tally ERP is running properly or Not!!! - Tally Response ERROR!!!!!!!!  \nEx2 :  \r\n " + Ex1.Message);
            }
            try
            {
                // For 4xx and 5xx statuses GetResponse throws a WebException itself. So
                // BuildResponse normally sees success or redirect codes here, and the error
                // statuses arrive through the catch below.
                httpResponse = (HttpWebResponse)httpRequest.GetResponse();
                objTallyResult = this.BuildResponse(httpResponse);
            }

            catch (Exception Ex2)
            {
                frmMessageBox.ShowMessage("Tally ERP is running properly or Not!!! - Tally Response ERROR!!!!!!!!  \nEx2 :  \r\n " + Ex2.Message);
                objTallyResult = new TallyResult();
                objTallyResult.Status = ReturnStatus.Other;
                objTallyResult.Response = TallyMessageParser.ReturnEnvelopeTag(Ex2.Message);
            }
            // Return our TallyResult object
            return objTallyResult;
        }

        /// <summary>
        /// Used to make Data source nad user authentication defination for ODBC base connection
        /// to communication with Tally using ODBC connection.
        /// </summary>
        /// <exception cref="System.Exception">Exception may be thrown by any type of methods within method.</exception>
        protected void getTallyConnection()
        {

            try
            {
                // Once a connection has opened, CheckTally stays true, so later
                // calls never reconnect and reuse whatever TCPconnect holds.
                if (CheckTally == false)
                {
                    // The connection string form depends on CommonFunction.IsOS64Bit. With port
                    // "9000", the true branch gives "Dsn=TallyODBC_9000", a named data source
                    // looked up by that suffix.
                    if (CommonFunction.IsOS64Bit("Microsoft Windows 7 Ultimate"))
                    {
                        TCPconnect = new OdbcConnection("Dsn=TallyODBC_" + _TallyPort);
                    }
                    else
                    {
                        // Here the driver name is fixed and only ServerPort follows _TallyPort.
                        // Port "9001" gives
                        // "Driver={TallyODBC_9000};ServerPort=9001;Client=Tally".
                        TCPconnect = new OdbcConnection("Driver={TallyODBC_9000};ServerPort=" + _TallyPort + ";Client=Tally");
                    }
                    // CheckTally is set only after Open returns, so a failed open leaves it false
                    // and sends control to the fallback below.
                    TCPconnect.Open();
                    CheckTally = true;
                }

            }
            catch (Exception connEx)
            {
                // The fallback always retries the DSN form, whichever form failed first. When the
                // first attempt was already the DSN form, the same connection string is simply
                // tried again.
                try
                {
                    TCPconnect = new OdbcConnection("Dsn=TallyODBC_" + _TallyPort);
                    TCPconnect.Open();
                }
                catch (Exception)
                {
                    // Shown only when the fallback open also fails, using the first attempt's
                    // error text.
                    frmMessageBox.ShowMessage("Due to infinity of tally setting its not work for you :\n\n" + connEx.Message);
                }
                // This message appears whenever the first attempt fails, including when the
                // fallback then opens successfully.
                frmMessageBox.ShowMessage("There is a problem in Conecting Tally ERP,\n" +
                   "Due to Incorrect Server Port of Tally ERP\n\n\n" + connEx.Message);
                // Set only when one of the connection attempts opened, so a later call retries.
                CheckTally = TCPconnect != null && TCPconnect.State == ConnectionState.Open;
            }
        }

        /// <summary>
        /// Make Odbc connection to Tally with Method which inlcude all the
        /// parameters to define,Server,port and user authentication of tally.
        /// </summary>
        protected bool ConnectTally()
        {
            // The return value says whether an open has succeeded on this instance at some point.
            // It is not re-checked against TCPconnect.State.
            getTallyConnection();
            return CheckTally;
        }

        /// <summary>
        /// used to execute and query to tally and recive your output into Dataatable.
        /// </summary>
        /// <param name="strSQL">Input your sql query.</param>
        /// <returns>Resulted data table</returns>
        /// <example> This sample shows how to call the <see cref="ExecuteQuery"/> method.
        /// <code>
        /// ExecuteQuery();
        /// </code>
        /// </example>
        protected DataTable ExecuteQuery(string strSQL)
        {
            // When there is no connection or the query fails, the caller gets this table with no
            // columns and no rows, not null.
            DataTable readDatatable = new DataTable();
            getTallyConnection();
            if (CheckTally)
            {
                try
                {
                    DataSet ds_xml = new DataSet();
                    // Fill runs on the shared, already-open TCPconnect. A data adapter leaves an
                    // open connection open, so later queries reuse it.
                    OdbcDataAdapter TallyConnectdatadapter = new OdbcDataAdapter(strSQL, TCPconnect);
                    readDatatable = new DataTable();
                    int connectResult = TallyConnectdatadapter.Fill(readDatatable);

                }
                catch (Exception connEx)
                {
                    // A failed query is reported to the user and not rethrown. The table is
                    // returned with whatever Fill had loaded.
                    frmMessageBox.ShowMessage("Problem in fetching data from Tally ERP Server : \n" + connEx.Message);
                }
            }
            return readDatatable;
        }
    }

    /// <summary>
    /// This class contains the standerd groups of ledger master which we created on tally.
    /// </summary>
    public class LedgerMaster : TallyBase
    {
        #region "Standerd Groups"
        /// <summary>
        /// Used for fetching all ledger's List.
        /// </summary>
        public string CompanyName;
        /// <summary>
        /// Working item that the parse methods rebuild for each ledger. GetClassification(string)
        /// returns it directly after parsing.
        /// </summary>
        TaxClassification objTaxClassification;
        /// <summary>
        /// Both lists are replaced by a new list at the start of each public fetch and then filled
        /// by the XmlBinding methods. Callers receive these same list objects.
        /// </summary>
        List<TaxClassification> classifyList;
        List<GST_PartyMaster> partyList;

        #endregion

        #region "Common methods"

        /// <summary>
        /// Override constructor of teh base class to initalize your tally prototypes port and server.
        /// Further use same object to communicate with Tally.
        /// </summary>
        /// <param name="TallyPort">Sets the Tally ERP local server port</param>
        /// <param name="TallyServer">Sets the Tally ERP local server</param>
        public LedgerMaster(string TallyPort, string TallyServer, string TPath)
            : base(TallyPort, TallyServer, TPath)
        {

        }

        /// <summary>
        /// Gets the company name from Compmaster on first use and keeps it in CompanyName for later
        /// calls. If the name is still blank after trimming, no request is sent and "" is returned.
        /// </summary>
        private string RequestLongModifiedRawData()
        {
            string strResult = "";
            if (CompanyName == null || CompanyName == "")
            {
                CompanyName = new GSTUtility.Tally.Compmaster(this).getCompanyName();
            }
            if (CompanyName.Trim().Length > 0)
            {
                // Both arguments are empty, so the collection is sent with no OBJECTS or FETCH
                // elements.
                string sXmlQuery = this.___RequestLongRawData("", "");
                TallyResult objTallyResult = TallyMessageParser.GetTallyResponse(this, sXmlQuery);
                // Any status other than Success, including the Other status POSTRequest uses for
                // failures, yields "". The parsers then treat "" as nothing to read.
                if (objTallyResult.Status == ReturnStatus.Success)
                {
                    strResult = objTallyResult.Response;
                }
            }

            return strResult;
        }

        /// <summary>
        /// Builds the export envelope for the MdVchEdit collection scoped to CompanyName; the
        /// company name is escaped, while object and field values go in as given.
        /// </summary>
        private string ___RequestLongRawData(string sObject = "", string sField = "")
        {
            string strXMLData;
            strXMLData = "<ENVELOPE>";
            strXMLData = strXMLData + "<HEADER>";
            strXMLData = strXMLData + "<VERSION>" + "1" + "</VERSION>";
            strXMLData = strXMLData + "<TALLYREQUEST>" + "EXPORT" + "</TALLYREQUEST>";
            strXMLData = strXMLData + "<TYPE>" + "COLLECTION" + "</TYPE>";
            strXMLData = strXMLData + "<ID>" + "MdVchEdit" + "</ID>";
            strXMLData = strXMLData + "</HEADER>";
            strXMLData = strXMLData + "<BODY>";
            strXMLData = strXMLData + "<DESC>";
            strXMLData = strXMLData + "<STATICVARIABLES>";
            // The company name is XML-escaped so it cannot break the envelope: "A & B" is sent as
            // "A &amp; B".
            strXMLData = strXMLData + "<SVCURRENTCOMPANY>" + System.Security.SecurityElement.Escape(CompanyName) + "</SVCURRENTCOMPANY>";
            strXMLData = strXMLData + "</STATICVARIABLES>";
            strXMLData = strXMLData + "<TDL>";
            strXMLData = strXMLData + "<TDLMESSAGE>";
            // The collection name matches the ID given in the header.
            strXMLData = strXMLData + "<COLLECTION NAME = \"MdVchEdit\">";
            // Whitespace-only values leave their element out. A value that passes the check is
            // inserted untrimmed and unescaped, so it must already be valid XML text.
            if (sObject.Trim().Length > 0)
            {
                strXMLData = strXMLData + "<OBJECTS> " + sObject + "</OBJECTS>";
            }
            if (sField.Trim().Length > 0)
            {
                strXMLData = strXMLData + "<FETCH> " + sField + "</FETCH>";
            }
            strXMLData = strXMLData + "</COLLECTION>";
            strXMLData = strXMLData + "</TDLMESSAGE>";
            strXMLData = strXMLData + "</TDL>";
            strXMLData = strXMLData + "</DESC>";
            strXMLData = strXMLData + "</BODY>";
            strXMLData = strXMLData + "</ENVELOPE>";
            return strXMLData;
        }

        /// <summary>
        /// Used for fetching all Saudi Arabia Classification list in single request.
        /// </summary>
        /// <example> This sample shows how to call the <see cref="GetClassificationList()"/> method.
        /// <code>
        /// GetClassificationList();
        /// </code>
        /// </example>
        public List<TaxClassification> GetClassificationList(XmlDocument ListOfAcc = null)
        {
            classifyList = new List<TaxClassification>();
            string strEnvelope = "";
            // With no document supplied the data comes live from Tally. Otherwise the supplied
            // document is turned into a string by TallyMessageParser.GetClearResponse, and that
            // string is parsed the same way.
            if (ListOfAcc == null)
            {
                strEnvelope = RequestLongModifiedRawData();
            }
            else
            {
                strEnvelope = TallyMessageParser.GetClearResponse(ListOfAcc);
            }
            XmlBindingClassificationList(strEnvelope);
            return classifyList;
        }

        private void XmlBindingClassificationList(string strEnvelope)
        {
            // An empty or blank envelope parses nothing and leaves classifyList empty.
            if (strEnvelope.Trim().Length > 0)
            {
                XmlDocument objEnvelope = new XmlDocument();
                // With no resolver, external DTDs and entities named in the response are not
                // fetched while loading.
                objEnvelope.XmlResolver = null;
                // Malformed XML makes LoadXml throw an XmlException. It is not caught here, so it
                // reaches the caller of GetClassificationList or GetAllMasterList.
                objEnvelope.LoadXml(strEnvelope);
                XmlBindingClassificationList(objEnvelope);
                objEnvelope = null;
            }
        }

        void XmlBindingClassificationList(XmlDocument objEnvelope)
        {
            if (objEnvelope != null)
            {
                XmlNodeList objLedger = objEnvelope.SelectNodes("ENVELOPE/BODY/DATA/COLLECTION/LEDGER");
                XmlNode objNode;
                int i = 0;
                string sClassify = "";
                string sClassifyName = "";
                string sState = "";
                decimal taxrate = 0;
                // Each LEDGER node is handled on its own. Any exception inside drops only that
                // ledger, silently, and the loop moves on.
                for (i = 0; i <= objLedger.Count - 1; i++)
                {
                    sClassify = "";
                    sClassifyName = "";
                    sState = "";
                    taxrate = 0;
                    try
                    {
                        objNode = objLedger[i];
                        if (objNode != null)
                        {
                            try
                            {
                                // A ledger without a LEDGERCOUNTRYISDCODE child makes
                                // SelectSingleNode return null. The resulting exception skips that
                                // ledger.
                                string LedgerCountrytaxClassification = Convert.ToString(objNode.SelectSingleNode("LEDGERCOUNTRYISDCODE").InnerText);

                                // Only ledgers whose ISD code is exactly "+91", "+971" or "+966"
                                // become classifications; all others are ignored.
                                if (LedgerCountrytaxClassification == "+91" || LedgerCountrytaxClassification == "+971" || LedgerCountrytaxClassification == "+966")
                                {
                                    // The GUID is read from the LEDGER element's attribute. A
                                    // missing attribute throws and the ledger is skipped, and an
                                    // empty GUID is skipped at the next check.
                                    sClassify = objNode.Attributes["GUID"].InnerText;
                                    if (!(string.IsNullOrEmpty(sClassify)))
                                    {
                                        objTaxClassification = new TaxClassification();
                                        objTaxClassification.sClassify = sClassify;
                                        objTaxClassification.taxClassification = LedgerCountrytaxClassification;


                                        // The parent group's name, when present, becomes the
                                        // classification name, and it takes priority over a name
                                        // derived from state and rate below.
                                        if (objNode.SelectNodes("PARENT").Count > 0)
                                        {
                                            sClassifyName = objNode.SelectNodes("PARENT")[0].InnerText;
                                        }
                                        XmlNodeList gstDetailList = objNode.SelectNodes("LEDGSTREGDETAILS.LIST");
                                        if (gstDetailList.Count > 0)
                                        {
                                            // Only the last registration detail entry counts. With
                                            // three LEDGSTREGDETAILS.LIST entries, index 2
                                            // supplies the state and the rate.
                                            int lastIndex = gstDetailList.Count - 1;
                                            XmlNode detailNode = gstDetailList[lastIndex].SelectSingleNode("GSTAPPLICABLEFROM");
                                            if (detailNode != null)
                                            {
                                                sState = detailNode.InnerText;
                                            }
                                            detailNode = gstDetailList[lastIndex].SelectSingleNode("GSTRATE");
                                            if (detailNode != null)
                                            {
                                                // Parsed as decimal so a fractional rate such as
                                                // "2.5" is kept.
                                                taxrate = Convert.ToDecimal(detailNode.InnerText, System.Globalization.CultureInfo.InvariantCulture);
                                            }
                                            else if (sClassifyName.Trim() != "")
                                            {
                                                // With no GSTRATE in the last detail entry, the rate
                                                // is taken from the parent name, so a parent of
                                                // "Output (12)" gives 12. A ledger with no detail
                                                // list at all keeps a rate of 0.
                                                taxrate = calculateTax(sClassifyName, "");
                                            }
                                            // When there is no parent, the name is built from
                                            // state and rate by the helper for the ledger's
                                            // country. For "+966" no helper runs and the name
                                            // stays empty.
                                            if (sClassifyName.Trim() == "")
                                            {
                                                if (LedgerCountrytaxClassification == "+91")
                                                {
                                                    sClassifyName = GSTUtility.ClassificationTax.SetClassification_Tax(sState, taxrate, null);
                                                }
                                                else if (LedgerCountrytaxClassification == "+971")
                                                {
                                                    sClassifyName = GSTUtility.VAT_ClassificationTax.SetClassification_Tax(sState, taxrate, null);
                                                }
                                            }
                                        }
                                        // A state still missing is looked up from the
                                        // classification name's code, again only for "+91" and
                                        // "+971".
                                        if (sState.Trim() == "")
                                        {
                                            if (sClassifyName.Trim() != "")
                                            {
                                                if (LedgerCountrytaxClassification == "+91")
                                                {
                                                    sState = GSTUtility.ClassificationTax.GetClassification_Code(sClassifyName.Trim());
                                                }
                                                else if (LedgerCountrytaxClassification == "+971")
                                                {
                                                    sState = GSTUtility.VAT_ClassificationTax.GetClassification_Code(sClassifyName.Trim());
                                                }
                                            }
                                        }
                                        objTaxClassification.sState = sState;
                                        objTaxClassification.sClassifyName = sClassifyName;
                                        objTaxClassification.taxRate = taxrate;
                                        // For "+966" the name is replaced by the first keyword
                                        // found in the GUID, checked in the order Local, Central,
                                        // Nil. The match is case-sensitive, and a GUID holding
                                        // none of them keeps the earlier name.
                                        if (LedgerCountrytaxClassification == "+966")
                                        {
                                            if (sClassify.Contains("Local"))
                                            {
                                                objTaxClassification.sClassifyName = "Local";
                                            }
                                            else if (sClassify.Contains("Central"))
                                            {
                                                objTaxClassification.sClassifyName = "Central";
                                            }
                                            else if (sClassify.Contains("Nil"))
                                            {
                                                objTaxClassification.sClassifyName = "Nil";
                                            }
                                        }
                                        classifyList.Add(objTaxClassification);
                                    }
                                }
                            }
                            catch (Exception)
                            {
                            }
                        }
                    }
                    catch (Exception)
                    {
                    }
                }
            }
        }

        ///<summary>
        ///Calculate tax rate of Ledger
        ///</summary>
        ///<param name="sClassifyName">Pass ledger name</param>
        ///<returns>Tax rate</returns>
        private decimal calculateTax(string sClassifyName, string Heading = "")
        {
            // Returns 0 when no rate can be read. Any exception, such as a ")" that appears only
            // before the "(", is swallowed and also gives 0.
            decimal taxrate = 0;
            decimal ledgerTaxRate = 0;
            decimal headingTaxRate = 0;
            try
            {
                if (sClassifyName.IndexOf("(") != -1)
                {
                    if (sClassifyName.IndexOf(")") != -1)
                    {
                        // Cuts the text after the first "(" and trims it, then keeps what precedes
                        // the first ")" in that remainder. "Output ( 5 )" becomes "5 )" and then
                        // "5 " before conversion.
                        sClassifyName = (sClassifyName.Substring(sClassifyName.IndexOf("(") + 1, sClassifyName.Length - sClassifyName.IndexOf("(") - 1)).Trim();
                        sClassifyName = (sClassifyName.Substring(0, sClassifyName.IndexOf(")")));
                        ledgerTaxRate = GlobalString.ToNumber(sClassifyName);
                    }
                }

                // When the heading carries a rate in parentheses, the ledger rate is returned only
                // if the two are equal, and 0 otherwise. A heading without both parentheses, such
                // as the empty default, returns the ledger rate unchanged.
                if (Heading.IndexOf("(") != -1 && Heading.IndexOf(")") != -1)
                {
                    Heading = (Heading.Substring(Heading.IndexOf("(") + 1, Heading.Length - Heading.IndexOf("(") - 1)).Trim();
                    Heading = (Heading.Substring(0, Heading.IndexOf(")")));
                    headingTaxRate = GlobalString.ToNumber(Heading);
                    if (ledgerTaxRate == headingTaxRate)
                    {
                        taxrate = ledgerTaxRate;
                    }
                }
                else
                {
                    taxrate = ledgerTaxRate;
                }
            }
            catch (Exception)
            {
            }
            return taxrate;
        }

        /// <summary>
        /// Used for fetching all Party's List.
        /// </summary>
        /// <example> This sample shows how to call the <see cref="GetPartyMasterList"/> method.
        /// <code>
        /// GetPartyMasterList();
        /// </code>
        /// </example>
        public List<GST_PartyMaster> GetPartyMasterList(XmlDocument ListOfAcc = null)
        {
            frmMessageBox.ShowMessage("Request Template : \n\n");
            // The list is reset, and the null dataset passed to the parser below means parties
            // come only from XML.
            partyList = new List<GST_PartyMaster>();
            string strEnvelope = "";
            if (ListOfAcc == null)
            {
                strEnvelope = RequestLongModifiedRawData();
            }
            else
            {
                strEnvelope = TallyMessageParser.GetClearResponse(ListOfAcc);
            }
            XmlBindingPartyMasterList(strEnvelope, null);
            return partyList;

        }

        /// <summary>
        /// Used for fetching all Party's List.
        /// </summary>
        /// <example> This sample shows how to call the <see cref="GetPartyMasterList"/> method.
        /// <code>
        /// GetPartyMasterList();
        /// </code>
        /// </example>
        private void XmlBindingPartyMasterList(string strEnvelope, DataSet ds_busy = null)
        {
            // A non-empty envelope always wins, and the dataset is ignored in that case. Only a
            // blank envelope together with a non-null dataset falls through to the dataset branch.
            if (strEnvelope.Trim().Length > 0)
            {
                XmlDocument objEnvelope = new XmlDocument();
                objEnvelope.XmlResolver = null;
                objEnvelope.LoadXml(strEnvelope);
                XmlBindingPartyMasterList(objEnvelope, null);
                objEnvelope = null;
                return;
            }
            else
            {
                if (ds_busy != null)
                {
                    XmlBindingPartyMasterList((XmlDocument)null, ds_busy);
                }
            }
        }

        private void XmlBindingPartyMasterList(XmlDocument objEnvelope, DataSet ds_busy = null)
        {
            if (objEnvelope != null)
            {

                XmlNodeList objLedger = objEnvelope.SelectNodes("ENVELOPE/BODY/DATA/COLLECTION/LEDGER");
                XmlNode objNode;
                int i = 0;

                string ledgerCode = "";
                // Shows the number of LEDGER nodes found, before any filtering, on every XML
                // parse.
                frmMessageBox.ShowMessage("ledger count = " + objLedger.Count.ToString());

                for (i = 0; i <= objLedger.Count - 1; i++)
                {
                    ledgerCode = "";
                    try
                    {
                        objNode = objLedger[i];
                        if (objNode != null)
                        {
                            try
                            {

                                // The party type is read from the child named by
                                // GlobalVariable.GST_LedgerCountryISDCode. Only "customer" or
                                // "vendor", compared after trimming and lower-casing, goes on.
                                string partyType = XmlNodeData(objNode, GlobalVariable.GST_LedgerCountryISDCode);
                                if (partyType.Trim().ToLower() == "customer" || partyType.Trim().ToLower() == "vendor")
                                {
                                    // Here the GUID is read as a child element through
                                    // XmlNodeData, unlike the classification parser, which uses
                                    // the attribute. A ledger without that child gives "" and is
                                    // skipped.
                                    ledgerCode = XmlNodeData(objNode, "GUID");
                                    if (!(string.IsNullOrEmpty(ledgerCode)))
                                    {
                                        GST_PartyMaster objparty = new GST_PartyMaster();
                                        objparty.ledgerCode = ledgerCode;
                                        objparty.LedgerName = ledgerCode;
                                        objparty.ParentCode = XmlNodeData(objNode, "PARENT");
                                        objparty.StateCode = XmlNodeData(objNode, GlobalVariable.GST_LedgerStateCode);
                                        objparty.StateName = XmlNodeData(objNode, GlobalVariable.GST_LedgerStateName);
                                        // When the state code is "14904" or blank, the TIN field
                                        // takes the state-name text. That text has
                                        // GlobalVariable.GST_LedgerStateName removed and spaces
                                        // beside a slash closed up, so "A / B" becomes "A/B". Any
                                        // other state code stores "14904".
                                        if (objparty.StateCode.Trim().ToLower() == "14904" || objparty.StateCode.Trim().ToLower() == "")
                                        {
                                            objparty.Statecode_as_TIN = XmlNodeData(objNode, GlobalVariable.GST_LedgerStateName);
                                            objparty.Statecode_as_TIN = objparty.Statecode_as_TIN.Replace(GlobalVariable.GST_LedgerStateName, "").Replace("/ ", "/").Replace(" /", "/");
                                        }
                                        else
                                        {
                                            objparty.Statecode_as_TIN = "14904";
                                        }
                                        objparty.CountryISDCode = XmlNodeData(objNode, GlobalVariable.GST_LedgerCountryISDCode);
                                        objparty.GSTRegistrationType = XmlNodeData(objNode, "GSTREGISTRATIONTYPE");
                                        // Exactly "Customer" marks the party as Customer. Every
                                        // other type that passed the filter above, in any other
                                        // casing, is marked Vendor.
                                        if (partyType == "Customer")
                                        {
                                            objparty.IsCash = (int)GlobalVariable.AccountGroupBelongsTo.Customer;
                                        }
                                        else
                                        {
                                            objparty.IsCash = (int)GlobalVariable.AccountGroupBelongsTo.Vendor;
                                        }
                                        objparty.Address = XmlNodeData(objNode, "ADDRESS");
                                        objparty.GSTIN = XmlNodeData(objNode, "PARTYGSTIN");
                                        partyList.Add(objparty);
                                    }
                                }


                            }
                            catch (Exception ex)
                            {
                                // A failure on one ledger is shown to the user, and the loop
                                // continues with the next ledger.
                                frmMessageBox.ShowMessage("Exceptio when fill partyl ist = " + ex.Message);
                            }
                        }
                    }
                    catch (Exception)
                    {
                    }


                }
            }
            else
            {
                if (ds_busy != null)
                {
                    // Rows come from the table named "ONETOONE". If the dataset has no such table,
                    // the indexer returns null and the loop throws a NullReferenceException that
                    // is not caught here.
                    foreach (DataRow dr in ds_busy.Tables["ONETOONE"].Rows)
                    {
                        GST_PartyMaster objparty = new GST_PartyMaster();
                        // Convert.ToString turns a DBNull cell into "", so empty columns give
                        // empty fields instead of failing. A column that is missing altogether
                        // still throws.
                        objparty.ledgerCode = Convert.ToString(dr["ExternalCode"]);
                        objparty.LedgerName = objparty.ledgerCode;
                        objparty.ParentCode = Convert.ToString(dr["TallyName"]);
                        objparty.StateCode = Convert.ToString(dr["State"]);
                        objparty.StateName = Convert.ToString(dr["State"]);
                        // Same state rule as the XML path, except that the TIN comes straight from
                        // the State column with no text removed.
                        if (objparty.StateCode.Trim().ToLower() == "14904" || objparty.StateCode.Trim().ToLower() == "")
                        {
                            objparty.Statecode_as_TIN = Convert.ToString(dr["State"]);
                        }
                        else
                        {
                            objparty.Statecode_as_TIN = "14904";
                        }
                        objparty.CountryISDCode = Convert.ToString(dr["CountryISDCode"]);
                        objparty.GSTRegistrationType = Convert.ToString(dr["GSTRegistrationType"]);
                        if (Convert.ToString(dr["Type"]) == "Customer")
                        {
                            objparty.IsCash = (int)GlobalVariable.AccountGroupBelongsTo.Customer;
                        }
                        else
                        {
                            objparty.IsCash = (int)GlobalVariable.AccountGroupBelongsTo.Vendor;
                        }
                        // Address lines are joined in pairs, and outer commas are then trimmed. ""
                        // and "Street" give ",Street" and then "Street", and two empty lines give
                        // "".
                        objparty.Address = string.Concat(Convert.ToString(dr["Address1"]), ",", Convert.ToString(dr["Address2"]));
                        objparty.Address2 = string.Concat(Convert.ToString(dr["Address3"]), ",", Convert.ToString(dr["Address4"]));
                        objparty.Address = objparty.Address.Trim(new char[] { ',' });
                        objparty.Address2 = objparty.Address2.Trim(new char[] { ',' });
                        objparty.GSTIN = Convert.ToString(dr["GSTIN"]);

                        partyList.Add(objparty);
                    }
                }
            }
        }

        /// <summary>
        /// sField is an XPath relative to the node, and the first match's inner text is returned. A
        /// null node or no match gives "".
        /// </summary>
        private string XmlNodeData(XmlNode objNode, string sField)
        {
            string strResult = "";
            if (objNode != null)
            {
                if (objNode.SelectNodes(sField).Count > 0)
                {
                    strResult = Convert.ToString(objNode.SelectSingleNode(sField).InnerText);
                }
            }
            return strResult;
        }

        /// <summary>
        /// Used for fetching all Saudi Arabia Classification and Party's List in single request.
        /// </summary>
        /// <example> This sample shows how to call the <see cref="GetAllMasterList()"/> method.
        /// <code>
        /// GetAllMasterList();
        /// </code>
        /// </example>
        public Tuple<List<GST_PartyMaster>, List<TaxClassification>> GetAllMasterList(XmlDocument ListOfAcc = null, DataSet ds_Busy = null)
        {
            // Both lists are reset and then filled from the same envelope.
            classifyList = new List<TaxClassification>();
            partyList = new List<GST_PartyMaster>();
            string strEnvelope = "";
            // When a dataset is given, the envelope stays "", so the classification list comes
            // back empty and parties come only from the dataset.
            if (ds_Busy == null)
            {
                if (ListOfAcc == null)
                {
                    strEnvelope = RequestLongModifiedRawData();
                }
                else
                {
                    strEnvelope = TallyMessageParser.GetClearResponse(ListOfAcc);
                }
            }
            // Both parsers read the same envelope string, each loading it into its own document.
            XmlBindingClassificationList(strEnvelope);
            XmlBindingPartyMasterList(strEnvelope, ds_Busy);
            // The tuple holds parties first and classifications second, and both are the
            // instance's current lists.
            return Tuple.Create<List<GST_PartyMaster>, List<TaxClassification>>(partyList, classifyList);

        }
        #endregion

        /// <summary>
        /// Used for fetching any Single Saudi Arabia Classification.
        /// </summary>
        /// <param name="LEDGERNAME">Input the ledger name for fetching classification.</param>
        /// <example> This sample shows how to call the <see cref="GetClassification()"/> method.
        /// <code>
        /// GetClassification();
        /// </code>
        /// </example>
        public TaxClassification GetClassification(string LEDGERNAME)
        {
            // The XML parser replaces objTaxClassification for every LEDGER node it reads. So with
            // several matches the last one is returned, and with none the empty instance created
            // here comes back.
            objTaxClassification = new TaxClassification();
            string strEnvelope = RequestRawData(LEDGERNAME);
            XmlBindingClassification(strEnvelope);
            return objTaxClassification;
        }

        /// <summary>
        /// Used for fetching  Saudi Arabia Classification with multiple ledger input in a single request.
        /// </summary>
        /// <param name="LEDGERNAME">Input the List of ledger name for fetching classification.</param>
        /// <example> This sample shows how to call the <see cref="GetClassification()"/> method.
        /// <code>
        /// GetClassification(LEDGERNAME)();
        /// </code>
        /// </example>
        public List<TaxClassification> GetClassification(List<string> LEDGERNAME)
        {
            // One request is sent per name, and each name adds exactly one item. A name that
            // matched nothing adds an empty TaxClassification, so the result lines up with the
            // input order.
            classifyList = new List<TaxClassification>();
            foreach (string LEDGER_NAME in LEDGERNAME)
            {
                objTaxClassification = new TaxClassification();
                string strEnvelope = RequestRawData(LEDGER_NAME);
                XmlBindingClassification(strEnvelope);
                classifyList.Add(objTaxClassification);
            }
            return classifyList;
        }

        private void XmlBindingClassification(string strEnvelope)
        {
            if (strEnvelope.Trim().Length > 0)
            {
                XmlDocument objEnvelope = new XmlDocument();
                objEnvelope.XmlResolver = null;
                objEnvelope.LoadXml(strEnvelope);
                XmlBindingClassification(objEnvelope);
                objEnvelope = null;
            }
        }

        void XmlBindingClassification(XmlDocument objEnvelope)
        {
            if (objEnvelope != null)
            {
                XmlNodeList objLedger = objEnvelope.SelectNodes("ENVELOPE/BODY/DATA/COLLECTION/LEDGER");
                XmlNode objNode;
                int i = 0;
                string sClassifyName = "";
                string sState = "";
                decimal taxRate = 0;
                for (i = 0; i < objLedger.Count; i++)
                {
                    sClassifyName = "";
                    sState = "";
                    taxRate = 0;
                    try
                    {
                        objNode = objLedger[i];
                        if (objNode != null)
                        {
                            try
                            {
                                // A fresh instance per ledger. If reading the GUID attribute fails
                                // just after this, the empty instance is what the caller receives.
                                objTaxClassification = new TaxClassification();
                                string LedgerCountrytaxClassification = "";

                                objTaxClassification.sClassify = objNode.Attributes["GUID"].InnerText;
                                // Unlike the list parser, a missing ISD code is allowed here: it
                                // stays "", and any country is accepted.
                                if (objNode.SelectNodes("LEDGERCOUNTRYISDCODE").Count > 0)
                                {
                                    LedgerCountrytaxClassification = objNode.SelectNodes("LEDGERCOUNTRYISDCODE")[0].InnerText;
                                }
                                if (objNode.SelectNodes("PARENT").Count > 0)
                                {
                                    sClassifyName = objNode.SelectNodes("PARENT")[0].InnerText;
                                }
                                if (objNode.SelectNodes("GSTRATE").Count > 0)
                                {
                                    // This parse uses the current culture, so a rate such as "2.5"
                                    // depends on the decimal separator in effect. The list parser
                                    // parses with the invariant culture instead.
                                    taxRate = Convert.ToDecimal(objNode.SelectNodes("GSTRATE")[0].InnerText);
                                }
                                // sState is always blank at this point, so the state comes from
                                // the parent name's code, and only for "+91" or "+971" ledgers.
                                if (sState.Trim() == "")
                                {
                                    if (sClassifyName.Trim() != "")
                                    {
                                        if (LedgerCountrytaxClassification == "+91")
                                        {
                                            sState = GSTUtility.ClassificationTax.GetClassification_Code(sClassifyName.Trim());
                                        }
                                        else if (LedgerCountrytaxClassification == "+971")
                                        {
                                            sState = GSTUtility.VAT_ClassificationTax.GetClassification_Code(sClassifyName.Trim());
                                        }
                                    }
                                }
                                objTaxClassification.taxClassification = LedgerCountrytaxClassification;
                                objTaxClassification.sState = sState;
                                objTaxClassification.sClassifyName = sClassifyName;
                                objTaxClassification.taxRate = taxRate;

                            }
                            catch (Exception)
                            {
                            }
                        }
                    }
                    catch (Exception)
                    {
                    }

                }
            }
        }

        private string RequestRawData(string sLedgerReportName)
        {
            string strResult = "";
            // The company name only decides whether a request is sent. The envelope built by
            // __RequestRawData leaves STATICVARIABLES empty and does not include it.
            if (CompanyName == null || CompanyName == "")
            {
                CompanyName = new GSTUtility.Tally.Compmaster(this).getCompanyName();
            }

            if (CompanyName.Trim().Length > 0)
            {
                string sXmlQuery = this.__RequestRawData(sLedgerReportName);
                TallyResult objTallyResult = TallyMessageParser.GetTallyResponse(this, sXmlQuery);
                if (objTallyResult.Status == ReturnStatus.Success)
                {
                    strResult = objTallyResult.Response;
                }
            }
            return strResult;
        }

        /// <summary>
        /// Asks for the MyAccCollection that the request defines: ledgers under each listed primary
        /// group whose name is the given one, with all their fields.
        /// </summary>
        private string __RequestRawData(string sLedgerReportName)
        {
            // Split on commas, this gives eleven group names, each written out as its own CHILDOF
            // element. The names go in unescaped, so a new name must not contain XML special
            // characters.
            string strNameAll = "Current Assets,Current Liabilities,Expenses,Fixed Assets,Income,Loans(Liability),Misc. Expenses(ASSET),Suspense,Branch/Divisions,Capital Account,Investments";
            string strXMLData;
            strXMLData = "<ENVELOPE>";
            strXMLData = strXMLData + "<HEADER>" + "<VERSION>" + "1" + "</VERSION>" + "<TALLYREQUEST>" + "EXPORT" + "</TALLYREQUEST>" + "<TYPE>" + "COLLECTION" + "</TYPE>" + "<ID>" + "MyAccCollection" + "</ID>" + "</HEADER>";
            // FETCH with * asks for every field of each ledger. That is why the parser can read
            // PARENT, GSTRATE and the GUID without naming them.
            strXMLData = strXMLData + "<BODY>" + "<DESC>" + "<STATICVARIABLES>" + "</STATICVARIABLES>" + "<TDL>" + "<TDLMESSAGE>" + "<COLLECTION NAME = \"MyAccCollection\">" + "<TYPE> LEDGER </TYPE>" + "<FETCH> *  " + "</FETCH>";
            string[] groupNames = strNameAll.Split(new char[] { ',' });
            foreach (string groupName in groupNames)
            {
                strXMLData = strXMLData + "<CHILDOF>" + groupName + "</CHILDOF>";
            }
            strXMLData = strXMLData + "<FILTER>LedgerNameFilter</FILTER>" + "</COLLECTION> ";
            // The ledger name is escaped before it goes inside the quoted formula, so a name
            // containing a double quote is sent as &quot; and does not end the string early.
            strXMLData = strXMLData + "<SYSTEM TYPE=\"Formulae\" NAME=\"LedgerNameFilter\">$Name = \"" + System.Security.SecurityElement.Escape(sLedgerReportName) + "\"</SYSTEM>";
            strXMLData = strXMLData + "</TDLMESSAGE> </TDL> </DESC> </BODY> </ENVELOPE> ";
            return strXMLData;
        }
    }
}
