/*
 * Relays reads and writes of GST return, report, e-way staging, series master and audit-related
 * data through a MarshalByRefObject, so a remoting client can call them on this server-side
 * instance. Most methods are one-line relays: they build a data-access object from the shared
 * obj_GSTApplicatationClass field, forward their arguments, and return that object's result, with
 * a ref BrasatiaException passed along for the callee to fill. Entity writes take a byte array,
 * turn it into a List<EntityPChild> with EntityListDeserializer, and hand that list plus a
 * data-access object to EntityInserter, EntityUpdater or ItcShareMasterInserter. Reads usually
 * return a DataSet directly, but the EICT read and the e-way detail reads return it
 * binary-serialized as bytes. The API login methods instead open MySQL connections themselves,
 * using the connection string that GetMySqlConnectionString builds from the XML data configuration
 * file.
 */
using GSTEntity;
using GSTUtility;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.ServiceProcess;
using System.Xml;
using BrasatiaException;
using MySql.Data.MySqlClient;
using System.IO;
using Ionic.Zip;
using Ionic.Zlib;
using System.Runtime.Serialization.Formatters.Binary;
using WebGSTUtil;
using Oracle.ManagedDataAccess.Client;
using System.Windows.Forms;
using Support;


namespace GSTDALC
{
    public partial class GetRemotClassObject : MarshalByRefObject, IDisposable
    {
        /// <summary>
        /// Runs the GetClientCDKey stored procedure against the MySQL database named by
        /// GetMySqlConnectionString and returns its rows in the DataSet created here. The
        /// connection is opened explicitly and closed again on the normal path, and the finally
        /// block closes it if an earlier step left it open. Because the DataSet is created before
        /// the query runs, a returned reference does not by itself mean rows were loaded; callers
        /// should check its tables.
        /// </summary>
        public DataSet GetAPILoginData()
        {
            String connectionString = GetMySqlConnectionString();
            DataSet ds = new DataSet();
            MySqlConnection myConnection = new MySqlConnection(connectionString);
            try
            {
                myConnection.Open();
                MySqlCommand myCommand = new MySqlCommand();
                myCommand.CommandType = CommandType.StoredProcedure;
                myCommand.Connection = myConnection;
                myCommand.CommandText = "GetClientCDKey";
                MySqlDataAdapter myDataAdapter = new MySqlDataAdapter(myCommand);
                // Fill names the loaded table Gst_ApiLoginMaster, so callers read it as
                // ds.Tables["Gst_ApiLoginMaster"]. If the procedure returned further result sets,
                // the adapter would add them under that name with a numeric suffix.
                myDataAdapter.Fill(ds, "Gst_ApiLoginMaster");
                myConnection.Close();
            }
            catch (Exception ex)
            {
            }
            finally
            {
                // Runs on both paths. After the normal Close the state is already Closed and
                // nothing happens. If Open succeeded but a later step threw, this closes the
                // connection so it is not left open.
                if (myConnection.State == ConnectionState.Open)
                {
                    myConnection.Close();
                }
                myConnection = null;
            }
            return ds;
        }

        /// <summary>
        /// Runs UpdateClientAPILogin with a CD key and a row id and returns ExecuteNonQuery's
        /// affected-row count as reported by the MySQL provider. If that call is never reached, the
        /// initial 0 is returned, so callers should not treat 0 as meaning only that no row
        /// matched.
        /// </summary>
        public int UpdateApiLogingDetails(string CDKey, int ID)
        {
            int result = 0;
            String connectionString = GetMySqlConnectionString();
            DataSet ds = new DataSet();
            MySqlConnection myConnection = new MySqlConnection(connectionString);
            try
            {
                myConnection.Open();
                MySqlCommand myCommand = new MySqlCommand();
                myCommand.CommandType = CommandType.StoredProcedure;
                myCommand.Connection = myConnection;
                myCommand.CommandText = "UpdateClientAPILogin";
                // With CommandType.StoredProcedure these are matched by name to the procedure's
                // parameters, so renaming @CDKey or @Id here requires the same change in
                // UpdateClientAPILogin.
                myCommand.Parameters.AddRange(new MySqlParameter[]
                 {
                    new MySqlParameter("@CDKey", CDKey),
                    new MySqlParameter("@Id", ID)
                 });

                result = myCommand.ExecuteNonQuery();
                myCommand = null;
                myConnection.Close();
            }
            catch (Exception ex)
            {
            }
            finally
            {
                // Same cleanup rule as in GetAPILoginData: the connection is closed here only when
                // an earlier step left it open.
                if (myConnection.State == ConnectionState.Open)
                {
                    myConnection.Close();
                }
                myConnection = null;
            }
            return result;
        }

        /// <summary>
        /// Reads the XML file at GSTApplicatationClass.dataconfigpath and formats a MySQL
        /// connection string from its elements. The string is assembled only when the
        /// DataConfiguration/DatabaseType text equals NotMYSQL exactly; String.Equals is ordinal
        /// and case-sensitive, so notmysql would not match. If the file does not exist, the
        /// DatabaseType element is missing, or its text is any other value, the initial empty value
        /// is returned. Both API login methods open their connections with this result.
        /// </summary>
        public string GetMySqlConnectionString()
        {
            string strConnectioon = "";
            if (System.IO.File.Exists(GSTApplicatationClass.dataconfigpath))
            {
                string Server = "", Port = "", Database = "", Username = "", Password = "";
                try
                {
                    XmlDocument _XmlDocument = new XmlDocument();
                    // Setting XmlResolver to null stops Load from fetching external DTDs or
                    // entities referenced in the file, so only the file's own content is parsed.
                    _XmlDocument.XmlResolver = null;
                    _XmlDocument.Load(GSTApplicatationClass.dataconfigpath);
                    // The XPath is evaluated from the document node, so the root element must be
                    // named DataConfiguration for this or any later lookup to match.
                    XmlNode xmlNode = _XmlDocument.SelectSingleNode("DataConfiguration/DatabaseType");
                    if (xmlNode != null)
                    {
                        if (xmlNode.InnerText.Equals("MYSQL"))
                        {
                            xmlNode = _XmlDocument.SelectSingleNode("DataConfiguration/IntegratedSecurity");
                            if (xmlNode != null)
                            {
                                Server = xmlNode.InnerText;
                            }
                        }
                        else if (xmlNode.InnerText.Equals("NotMYSQL"))
                        {
                            // Each of these lookups is independent. A missing element leaves its
                            // variable as the empty string rather than causing an error; for
                            // example, with no Port element the result contains Port=; with
                            // nothing after the equals sign.
                            xmlNode = _XmlDocument.SelectSingleNode("DataConfiguration/Server");
                            if (xmlNode != null)
                            {
                                Server = xmlNode.InnerText;
                            }
                            xmlNode = _XmlDocument.SelectSingleNode("DataConfiguration/Port");
                            if (xmlNode != null)
                            {
                                Port = xmlNode.InnerText;
                            }
                            xmlNode = _XmlDocument.SelectSingleNode("DataConfiguration/Database");
                            if (xmlNode != null)
                            {
                                Database = xmlNode.InnerText;
                            }
                            xmlNode = _XmlDocument.SelectSingleNode("DataConfiguration/UserName");
                            if (xmlNode != null)
                            {
                                // Only UserName passes through DataProtection.Decrypt, so the file
                                // must hold it in the form Decrypt expects. Server, Port, Database
                                // and Password are used as their stored text.
                                Username = DataProtection.Decrypt(xmlNode.InnerText);
                            }
                            xmlNode = _XmlDocument.SelectSingleNode("DataConfiguration/Password");
                            if (xmlNode != null)
                            {
                                Password = xmlNode.InnerText;
                            }
                            // The argument order Server, Database, Port, Username, Password fixes
                            // the key order in the output. For example, Server host1, Database
                            // gstdb, Port 3307, decrypted user u1 and password p1 give
                            // Server=host1;Database=gstdb;Port=3307;Uid=u1;Pwd=p1.
                            strConnectioon = string.Format("Server={0};Database={1};Port={2};Uid={3};Pwd={4}", Server, Database, Port, Username, Password);
                        }
                    }
                }
                catch
                {
                }
            }
            return strConnectioon;
        }

        /// <summary>
        /// Delegates to GstWorkspaceDalc.GST_SelectBackupRestoreBybackupTable for one assessee,
        /// premise and table name. A new GstWorkspaceDalc is built from obj_GSTApplicatationClass
        /// on every call, so each call gets its own instance.
        /// </summary>
        public DataSet GetQuery(int AssesseeId, int PremiseID,string TableName)
        {
            DataSet ds = new DataSet();

            GstWorkspaceDalc objGST_BackupRestoreDALC = new GstWorkspaceDalc(obj_GSTApplicatationClass);
            return objGST_BackupRestoreDALC.GST_SelectBackupRestoreBybackupTable(AssesseeId, PremiseID, TableName);
        }


        public string GST_BackupRestoreDALC_GetPremiseBackup(int AssesseeId, int PremiseID, DataSet ds)
        {
            GstWorkspaceDalc objGST_BackupRestoreDALC = new GstWorkspaceDalc(obj_GSTApplicatationClass);
            // Returns the string that GST_GetPremiseBackup produces for the assessee and premise,
            // using a GstWorkspaceDalc built for this call.
            return objGST_BackupRestoreDALC.GST_GetPremiseBackup(AssesseeId, PremiseID);
        }
        public DataSet GetDatabseSchemaGetDs()
        {
            DataSet ds = new DataSet();
            GstWorkspaceDalc objGST_BackupRestoreDALC = new GstWorkspaceDalc(obj_GSTApplicatationClass);
            // Passes back the DataSet from GstWorkspaceDalc.GetDatabseSchemaGetDs unchanged; this
            // method adds no filtering or reshaping of its own.
            return objGST_BackupRestoreDALC.GetDatabseSchemaGetDs();

        }

       public DataSet GetDynamicQuery(string BackupTable, string GetDynamicQuery)
        {
            DataSet ds = new DataSet();
            GstWorkspaceDalc objGST_BackupRestoreDALC = new GstWorkspaceDalc(obj_GSTApplicatationClass);
            // Both strings go to GstWorkspaceDalc.GetDynamicQuery exactly as received. No check or
            // transformation is applied to either one before forwarding.
            return objGST_BackupRestoreDALC.GetDynamicQuery(BackupTable, GetDynamicQuery);
        }

       public long GST_BackupRestoreDALC_InsertQuery(string Query, ref BrasatiaException.BrasatiaException webexception)
       {
           // Forwards the query text to GstWorkspaceDalc.InsertQuery and returns its long result.
           // webexception is passed by ref, so any value InsertQuery assigns to it is what the
           // remote caller sees afterwards.
           return new GstWorkspaceDalc(obj_GSTApplicatationClass).InsertQuery(Query,ref webexception);
       }

       public bool GST_BackupRestoreDALC_InsertQueryBulk(string tagName, byte[] xdoc, Hashtable AssesseeList, ref Hashtable PartyList, ref BrasatiaException.BrasatiaException webexception)
       {
           // The XML payload arrives as bytes and is converted to a string with byte2String before
           // the bulk insert. AssesseeList is passed by value and PartyList by ref, so only
           // PartyList can be replaced by the callee. The result is returned to the caller as a
           // bool.
           return new GstWorkspaceDalc(obj_GSTApplicatationClass).GST_BackupRestoreDALC_InsertQueryBulk(tagName, byte2String(xdoc), AssesseeList, ref PartyList, ref webexception); ;
       }

       #region ITC Reverse Compute

       /// <summary>
       /// Insert itc reverse compute data
       /// </summary>
       /// <param name="bData">byte[]</param>
       /// <param name="webexception">BrasatiaException</param>
       /// <returns>bool</returns>
       public bool GST_ITCReverseCompute_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
       {
           // Turns the byte array back into entity objects before any database work. Both the
           // insert and the update in this region start this way, so bData must be in the format
           // that EntityListDeserializer.Deserialize reads.
           List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
           // DB_ITCReverseCompute, given the shared application object, supplies the data-access
           // object. InsertData's bool is returned unchanged, and webexception goes by ref so the
           // caller sees whatever InsertData assigns.
           return EntityInserter.InsertData(DB_ITCReverseCompute(this.obj_GSTApplicatationClass), objEntityP, ref  webexception);
       }

       /// <summary>
       /// Get itc reverse compute data by assessee,premise For month and year
       /// </summary>
       /// <param name="AssesseeId">long</param>
       /// <param name="PremiseId">long</param>
       /// <param name="Fyear">int</param>
       /// <param name="Monthid">int</param>
       /// <param name="webexception">BrasatiaException</param>
       /// <returns>DataSet</returns>
       public DataSet GST_ITCReverseCompute_DALC_GetITCReverseCompute(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
       {
           // Qualified by the class name, this is the same DB_ITCReverseCompute factory that the
           // insert and update use unqualified. Fyear and Monthid are forwarded with the assessee
           // and premise ids, so the read is scoped to one month.
           return GetRemotClassObject.DB_ITCReverseCompute(this.obj_GSTApplicatationClass).getDataForSelectQueryAssesseePremise(AssesseeId, PremiseId, Fyear, Monthid,  ref  webexception);
       }

       /// <summary>
       /// Update itc reverse compute data
       /// </summary>
       /// <param name="bData">byte[]</param>
       /// <param name="webexception">BrasatiaException</param>
       /// <returns>bool</returns>
       public bool GST_ITCReverseCompute_DALC_Update(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
       {
           List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
           // Unlike the insert above, this uses EntityUpdater.InsertOrDeleteData with the same
           // kind of data-access object. The entity list is passed before webexception, which
           // fixes which InsertOrDeleteData overload this call binds to.
           return EntityUpdater.InsertOrDeleteData(DB_ITCReverseCompute(this.obj_GSTApplicatationClass), objEntityP, ref  webexception);
       }
       #endregion

       #region ISD Credit Received

       /// <summary>
       /// Insert ISD Credit Received data
       /// </summary>
       /// <param name="bData">byte[]</param>
       /// <param name="webexception">BrasatiaException</param>
       /// <returns>bool</returns>
       public bool GST_ISDCreditReceived_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
       {
           List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
           // A GST_ISDCreditReceived_DALC is constructed directly here rather than obtained
           // through a factory method. It receives the deserialized list through
           // EntityInserter.InsertData.
           return EntityInserter.InsertData(new GST_ISDCreditReceived_DALC(this.obj_GSTApplicatationClass), objEntityP, ref  webexception);
       }

       /// <summary>
       /// Get ISD Credit Recievd Using Assesseeid,PremiseId,FYear,MonthId For GSTR2
       /// </summary>
       /// <param name="Assesseeid">double</param>
       /// <param name="PremiseId">double</param>
       /// <param name="Fyear">int</param>
       /// <param name="MonthId">int</param>
       /// <param name="webexception">BrasatiaException</param>
       /// <returns>DataSet</returns>
       public DataSet GetGSTR_ISDCredit_DALC_GetISD(Double Assesseeid, Double PremiseId, int Fyear,  int MonthId, ref BrasatiaException.BrasatiaException webexception)
       {
           DataSet ds = new DataSet();
           // The trailing "ISD" argument is fixed, so this method always passes that literal to
           // getGSTR_ISDCredit. The assessee and premise ids arrive as double and are forwarded
           // without conversion.
           return new GST_ISDCreditReceived_DALC(this.obj_GSTApplicatationClass).getGSTR_ISDCredit(Assesseeid, PremiseId, Fyear, MonthId, ref  webexception, "ISD");
       }
       #endregion

       #region EW Reports

       /// <summary>
       /// Insert ISD Expensewise data
       /// </summary>
       /// <param name="bData">byte[]</param>
       /// <param name="webexception">BrasatiaException</param>
       /// <returns>bool</returns>
       public bool GST_ExpensiveWiseReport_DALC(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
       {
           List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
           // The DB_ExpensiveWiseReport factory backs both this insert and the current-month read
           // below, so the two always work on the same kind of data-access object.
           return EntityInserter.InsertData(DB_ExpensiveWiseReport(this.obj_GSTApplicatationClass), objEntityP, ref  webexception);
       }

       /// <summary>
       /// Get Expensewise data Using Assesseeid,PremiseId,FYear
       /// </summary>
       /// <param name="AssesseeId">double</param>
       /// <param name="PremiseId">double</param>
       /// <param name="Fyear">int</param>
       /// <param name="webexception">BrasatiaException</param>
       /// <returns>DataSet</returns>
       public DataSet GST_ExpensiveWiseReport_DALC_GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
       {
           // Although the method name says current month, only assessee, premise and Fyear are
           // passed to DataSearch; there is no month argument, so the rows returned are whatever
           // DataSearch selects for that year.
           return DB_ExpensiveWiseReport(this.obj_GSTApplicatationClass).DataSearch(AssesseeId, PremiseId, Fyear, ref  webexception);
       }

       /// <summary>
       /// Insert PartyWiseReportDALC 
       /// </summary>
       /// <param name="bData"></param>
       /// <param name="webexception"></param>
       /// <returns></returns>
       public bool GST_PartyWiseReport_DALC(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
       {
           List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
           // Takes the same deserialize-then-insert path as the other report inserts, with the
           // data-access object coming from DB_PartyWiseReport.
           return EntityInserter.InsertData(DB_PartyWiseReport(this.obj_GSTApplicatationClass), objEntityP, ref  webexception);
       }

       /// <summary>
       /// Get PartyWiseReportDALC Using Assesseeid,PremiseId,FYear
       /// </summary>
       /// <param name="AssesseeId"></param>
       /// <param name="PremiseId"></param>
       /// <param name="Fyear"></param>
       /// <param name="webexception"></param>
       /// <returns></returns>
       public DataSet GST_PartyWiseReport_DALC_GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
       {
           // Year-scoped like the expense-wise read: DataSearch gets assessee, premise and Fyear,
           // with no month argument.
           return DB_PartyWiseReport(this.obj_GSTApplicatationClass).DataSearch(AssesseeId, PremiseId, Fyear, ref  webexception);
       }

       /// <summary>
       /// Insert ExceptionsReportDALC 
       /// </summary>
       /// <param name="bData"></param>
       /// <param name="webexception"></param>
       /// <returns></returns>
       public bool GST_ExceptionsReport_DALC(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
       {
           List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
           // Exceptions-report rows are inserted through the object from DB_ExceptionsReport,
           // which the read below also uses.
           return EntityInserter.InsertData(DB_ExceptionsReport(this.obj_GSTApplicatationClass), objEntityP, ref  webexception);
       }

       /// <summary>
       /// Get ExceptionsReportDALC Using Assesseeid,PremiseId,FYear
       /// </summary>
       /// <param name="AssesseeId"></param>
       /// <param name="PremiseId"></param>
       /// <param name="Fyear"></param>
       /// <param name="webexception"></param>
       /// <returns></returns>
       public DataSet GST_ExceptionsReport_DALC_GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
       {
           // Passes the same assessee, premise and year triple to DataSearch on the
           // exceptions-report data-access object.
           return DB_ExceptionsReport(this.obj_GSTApplicatationClass).DataSearch(AssesseeId, PremiseId, Fyear, ref  webexception);
       }

       /// <summary>
       /// Insert Into Ratewise
       /// </summary>
       /// <param name="bData"></param>
       /// <param name="webexception"></param>
       /// <returns></returns>
       public bool GST_RatewiseData_DALC(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
       {
           List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
           // DB_RatewiseReport backs this insert and also the two reads, the delete and the
           // invoice-wise read that follow, so every rate-wise operation in this region goes
           // through one factory.
           return EntityInserter.InsertData(DB_RatewiseReport(this.obj_GSTApplicatationClass), objEntityP, ref  webexception);
       }

       /// <summary>
       /// Read Ratewise From AssesseeId,PremiseId and FinancialYear
       /// </summary>
       /// <param name="AssesseeId"></param>
       /// <param name="PremiseId"></param>
       /// <param name="Fyear"></param>
       /// <param name="webexception"></param>
       /// <returns></returns>
       public DataSet GST_ratewise_DAL(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
       {
           // Calls getRatewiseEntityReport. GST_ratewiseReport_DAL below takes identical
           // parameters but calls getRatewiseReport, so choose between them by which DataSet shape
           // the caller needs.
           return DB_RatewiseReport(this.obj_GSTApplicatationClass).getRatewiseEntityReport(AssesseeId, PremiseId, Fyear, ref webexception);
       }

       /// <summary>
       /// Delete Ratewise
       /// </summary>
       /// <param name="AssesseeId"></param>
       /// <param name="PremiseId"></param>
       /// <param name="Fyear"></param>
       /// <param name="webexception"></param>
       /// <returns></returns>
       public bool DeleteDataRateWise_DAL(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
       {
           // Passes only assessee, premise and Fyear, with no row id, so the set of rows affected
           // is decided by deleteRatewise for that triple.
           return DB_RatewiseReport(this.obj_GSTApplicatationClass).deleteRatewise(AssesseeId, PremiseId, Fyear, ref webexception);
       }

       /// <summary>
       /// Read Ratewise From AssesseeId,PremiseId and FinancialYear
       /// </summary>
       /// <param name="AssesseeId"></param>
       /// <param name="PremiseId"></param>
       /// <param name="Fyear"></param>
       /// <param name="webexception"></param>
       /// <returns></returns>
       public DataSet GST_ratewiseReport_DAL(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
       {
           // Takes the same arguments as GST_ratewise_DAL but routes them to getRatewiseReport
           // instead of getRatewiseEntityReport.
           return DB_RatewiseReport(this.obj_GSTApplicatationClass).getRatewiseReport(AssesseeId, PremiseId, Fyear, ref webexception);
       }
       /// <summary>
       /// Read Invoicewise Report From AssesseeId,PremiseId and FinancialYear
       /// </summary>
       /// <param name="AssesseeId"></param>
       /// <param name="PremiseId"></param>
       /// <param name="Fyear"></param>
       /// <param name="webexception"></param>
       /// <returns></returns>
       public DataSet GST_InvoicewiseReport_DAL(long AssesseeId, long PremiseId, int Fyear, int Formtype, ReturnModule section, string POS, ref BrasatiaException.BrasatiaException webexception)
       {
           // Adds a form type, a ReturnModule section and the POS string to the year filter, and
           // forwards them in that order after Fyear to getInvoicewiseEntityReport.
           return DB_RatewiseReport(this.obj_GSTApplicatationClass).getInvoicewiseEntityReport(AssesseeId, PremiseId, Fyear, Formtype, section, POS, ref  webexception);
       }
        #endregion

        #region GSTR-7
        /// <summary>
        /// Get gstr7 From AssesseeId,PremiseId and FinancialYear,monthId
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="Monthid"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GST_GSTR7_DALC_GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            // GSTR-7 reads are month-scoped: Monthid goes with Fyear to getDataBasedonYear on the
            // object from DB_GSTR7.
            return DB_GSTR7(this.obj_GSTApplicatationClass).getDataBasedonYear(AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }

        /// <summary>
        /// Insert Into GSTR-7
        /// </summary>
        /// <param name="bData">byte[]</param>
        /// <param name="webexception">BrasatiaException.BrasatiaException</param>
        /// <returns>bool</returns>
        public bool GST_GSTR7_DALC(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
            // The GSTR-7 insert uses the same DB_GSTR7 factory as the two reads in this region.
            return EntityInserter.InsertData(DB_GSTR7(this.obj_GSTApplicatationClass), objEntityP, ref  webexception);
        }
        /// <summary>
        /// Read GSTR-7 Section Wise Summary From AssesseeId,PremiseId and FinancialYear,monthId
        /// </summary>
        /// <param name="AssesseeId">long</param>
        /// <param name="PremiseId">long</param>
        /// <param name="Fyear">int</param>
        /// <param name="Monthid">int</param>
        /// <param name="webexception">BrasatiaException.BrasatiaException</param>
        /// <returns></returns>
        public DataSet GST_GSTR7_DALC_GetSectionWiseSummaryData(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            // The summary read uses the same arguments as the current-month read but calls
            // getDataForSummary.
            return DB_GSTR7(this.obj_GSTApplicatationClass).getDataForSummary(AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }
        #endregion

        #region GSTR-7 AMD
        /// <summary>
        /// Get gstr7 amendment From AssesseeId,PremiseId and FinancialYear,monthId
        /// </summary>
        /// <param name="AssesseeId">long</param>
        /// <param name="PremiseId">long</param>
        /// <param name="Fyear">int</param>
        /// <param name="Monthid">int</param>
        /// <param name="webexception">BrasatiaException.BrasatiaException</param>
        /// <returns></returns>
        public DataSet GST_GSTR7AMD_DALC_GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            // Mirrors the GSTR-7 current-month read, but the data-access object comes from
            // DB_GSTR7AMD.
            return DB_GSTR7AMD(this.obj_GSTApplicatationClass).getDataBasedonYear(AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }

        /// <summary>
        /// Insert Into GSTR-7 amendment
        /// </summary>
        /// <param name="bData">byte[]</param>
        /// <param name="webexception">BrasatiaException.BrasatiaException</param>
        /// <returns>bool</returns>
        public bool GST_GSTR7AMD_DALC(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
            // The amendment insert takes the usual deserialize-then-insert path through the
            // DB_GSTR7AMD object.
            return EntityInserter.InsertData(DB_GSTR7AMD(this.obj_GSTApplicatationClass), objEntityP, ref  webexception);
        }
        #endregion

        #region EICT Login

        public List<GST_TallyCompList> GetCompanyList()
        {
            List<GST_TallyCompList> objGST_TallyCompList = new List<GST_TallyCompList>();
            // Returns the company list that GSTDAL.EICTDAL.GST_GetTallyCompList produces when
            // given a new GST_TallyCompList_DALC.
            return GSTDAL.EICTDAL.GST_GetTallyCompList(new GST_TallyCompList_DALC(this.obj_GSTApplicatationClass));
        }
        #endregion

        #region New EICT

        /// <summary>
        /// Fetches a DataSet from GSTDAL.EICTDAL for a company and a from/to period given as
        /// strings, then serializes it with BinaryFormatter so the remote caller receives a byte
        /// array. The caller has to deserialize those bytes with BinaryFormatter to get the DataSet
        /// back.
        /// </summary>
        public byte[] getData(string company, string PeriodFrom, string PeriodTo, long Global_AsseesseID, string Global_ELDABEX)
        {
            byte[] returnComm = null;
            DataSet ds = new DataSet();
            ds = GSTDAL.EICTDAL.GST_Get_Tally_B2B_Export_DataSet(new GST_TallyCompList_DALC(this.obj_GSTApplicatationClass), company, PeriodFrom, PeriodTo, Global_AsseesseID, Global_ELDABEX);
            MemoryStream xms = new MemoryStream();
            try
            {
                BinaryFormatter formatter = new BinaryFormatter();
                // Setting RemotingFormat to Binary makes the DataSet write its contents in binary
                // form rather than as XML inside the stream. The chosen format is recorded in the
                // stream, so the receiving side reads it back without extra settings.
                ds.RemotingFormat = SerializationFormat.Binary;
                formatter.Serialize(xms, ds);
                // ToArray copies the whole contents of the stream no matter where its position
                // ends up after Serialize.
                returnComm = xms.ToArray();
            }
            finally
            {
                // Closing in finally releases the MemoryStream whether or not Serialize throws.
                // There is no catch, so an exception from serialization still propagates to the
                // caller.
                if (xms != null)
                    xms.Close();
            }
            // Logged only after serialization has succeeded, because an exception in the try block
            // leaves the method before reaching this line.
            GST_UtilityClass.Write_log_File("Data Send:");
            return returnComm;
        }
        #endregion

        #region Assign Eway Bill Unit Entry
        /// <summary>
        /// This overload takes only a user id. The overload below also passes an assessee id and a
        /// business vertical id to getUnitList.
        /// </summary>
        public DataSet GST_AssignEwaybillUnit_DALC_GetUnitList(long UserId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_ManualDistribution_DALC(this.obj_GSTApplicatationClass).getUnitList(UserId, ref webexception);
        }
        public DataSet GST_AssignEwaybillUnit_DALC_GetUnitList(long UserId, long assesseeId, long bussinessVerticalId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_ManualDistribution_DALC(this.obj_GSTApplicatationClass).getUnitList(UserId, assesseeId, bussinessVerticalId, ref webexception);
        }
        /// <summary>
        /// Forwards the user id to AssignedUnit on a new GST_ManualDistribution_DALC and returns
        /// its DataSet.
        /// </summary>
        public DataSet GST_AssignEwaybillUnit_DALC_AssignedUnit(long UserId, ref BrasatiaException.BrasatiaException webexception)
        {
            return new GST_ManualDistribution_DALC(this.obj_GSTApplicatationClass).AssignedUnit(UserId, ref webexception);
        }
        public bool GST_AssignEwaybillUnit_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
            // EW_ASSEW_UNIT_DATA supplies the data-access object for the insert, and the entity
            // list comes from the same deserializer as the other entity writes in this class.
            return EntityInserter.InsertData(EW_ASSEW_UNIT_DATA(this.obj_GSTApplicatationClass), objEntityP, ref  webexception);
        }
        #endregion

        #region eWay Bill Error

        public DataSet GST_EwayError_DALC_GetStagingErrorData(int Fyear, int MonthId, string gstin, string unitCode, ref BrasatiaException.BrasatiaException webexception)
        {
            // The summary reads for staging pass Fyear before MonthId, matching this method's own
            // parameter order.
            return new GST_GSTR2_ErrorStagingDALC(this.obj_GSTApplicatationClass).getStagingErrorData(Fyear, MonthId, gstin, unitCode, ref webexception);
        }
        public byte[] GST_EwayError_DALC_GetStagingErrorDetailsData(string errormasg, int Fyear, int MonthId, string gstin, string unitCode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = null;
            // The argument order is reversed here: this detail call takes MonthId before Fyear,
            // unlike getStagingErrorData. errormasg is passed as the first argument.
            ds = new GST_GSTR2_ErrorStagingDALC(this.obj_GSTApplicatationClass).StagingGetStagingErrorDetailsData(errormasg, MonthId, Fyear, gstin, unitCode, ref webexception);
            byte[] returnComm = null;
            MemoryStream xms = new MemoryStream();
            try
            {
                BinaryFormatter formatter = new BinaryFormatter();
                // ds is dereferenced here, so this relies on StagingGetStagingErrorDetailsData
                // returning a DataSet. The bytes are produced the same way as in getData.
                ds.RemotingFormat = SerializationFormat.Binary;
                formatter.Serialize(xms, ds);
                returnComm = xms.ToArray();
            }
            finally
            {
                if (xms != null)
                    xms.Close();
            }
            return returnComm;
        }
        public DataSet GST_EwayError_DALC_GetStagingSuccessData(int Fyear, int MonthId, string gstin, string unitCode, ref BrasatiaException.BrasatiaException webexception)
        {
            // Forwards to getCompleteStagingSuccessData with Fyear before MonthId, matching the
            // parameter order of the summary reads.
            return new GST_GSTR2_ErrorStagingDALC(this.obj_GSTApplicatationClass).getCompleteStagingSuccessData(Fyear, MonthId, gstin, unitCode, ref webexception);
        }
        public byte[] GST_EwayError_DALC_GetStagingSuccessDetailsData(int Fyear, int MonthId, string gstin, string unitCode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = null;
            // Month-before-year order again for CompleteStagingGetSuccessDetailsData. The result
            // is serialized to bytes exactly as in the error-details method above.
            ds = new GST_GSTR2_ErrorStagingDALC(this.obj_GSTApplicatationClass).CompleteStagingGetSuccessDetailsData(MonthId, Fyear, gstin, unitCode, ref webexception);
            byte[] returnComm = null;
            MemoryStream xms = new MemoryStream();
            try
            {
                BinaryFormatter formatter = new BinaryFormatter();
                ds.RemotingFormat = SerializationFormat.Binary;
                formatter.Serialize(xms, ds);
                returnComm = xms.ToArray();
            }
            finally
            {
                if (xms != null)
                    xms.Close();
            }
            return returnComm;
        }
        public DataSet GST_EwayError_DALC_GetStagingPendingData(int Fyear, int MonthId, string gstin, string unitCode, ref BrasatiaException.BrasatiaException webexception)
        {
            // The pending summary read passes Fyear before MonthId to getStagingPendingData.
            return new GST_GSTR2_ErrorStagingDALC(this.obj_GSTApplicatationClass).getStagingPendingData(Fyear, MonthId, gstin, unitCode, ref webexception);
        }
        public byte[] GST_EwayError_DALC_GetStagingPendingDetailsData(int Fyear, int MonthId, string gstin, string unitCode, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = null;
            // StagingGetPendingDetailsData also takes MonthId before Fyear; keep this order if the
            // signature changes.
            ds = new GST_GSTR2_ErrorStagingDALC(this.obj_GSTApplicatationClass).StagingGetPendingDetailsData(MonthId, Fyear, gstin, unitCode, ref webexception);
            byte[] returnComm = null;
            MemoryStream xms = new MemoryStream();
            try
            {
                BinaryFormatter formatter = new BinaryFormatter();
                ds.RemotingFormat = SerializationFormat.Binary;
                formatter.Serialize(xms, ds);
                returnComm = xms.ToArray();
            }
            finally
            {
                if (xms != null)
                    xms.Close();
            }
            return returnComm;
        }

        public bool GST_EwayError_DALC_DeleteStagingData(string gstin,string unitCode, int Fyear, int MonthId, int isCompleted, int isSuccess, ref BrasatiaException.BrasatiaException webexception)
        {
            // isCompleted and isSuccess are ints passed unchanged after gstin, unit code, year and
            // month to deletestagingdataDoneregarderrorCompletion, and its bool result is
            // returned.
            return new GST_GSTR2_ErrorStagingDALC(this.obj_GSTApplicatationClass).deletestagingdataDoneregarderrorCompletion(gstin, unitCode, Fyear, MonthId, isCompleted, isSuccess, ref webexception);
        }

        public bool GST_EwayError_DALC_UpdateEwayBill(ref BrasatiaException.BrasatiaException webexception, byte[] bData)
        {
            List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
            // This InsertOrDeleteData call takes webexception before the entity list, the reverse
            // of the ITC update, so it binds to a different overload of
            // EntityUpdater.InsertOrDeleteData.
            return EntityUpdater.InsertOrDeleteData(new GST_GSTR2_ErrorStagingDALC(this.obj_GSTApplicatationClass), ref  webexception, objEntityP);
        }

        public bool GST_EwayError_DALC_DeleteEwayBillById(string id, int Fyear, int Month, LogTransaction objtransaction, ref BrasatiaException.BrasatiaException webexception)
        {
            // Deletes by a string id together with year and month, and passes the caller's
            // LogTransaction object through to deleteEwayBill unchanged.
            return new GST_GSTR2_ErrorStagingDALC(this.obj_GSTApplicatationClass).deleteEwayBill(id, Fyear, Month, objtransaction, ref webexception);
        }
        #endregion

        #region 1B2CSA
        /// <summary>
        /// Get currentmonth data using assessee,premise
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GST_1B2CSA_DALC_GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // MonthId is forwarded after Fyear, so this read is month-scoped even though its
            // summary lists only the year.
            return new GST_1B2CSA_DALC(this.obj_GSTApplicatationClass).getDataSearchAssesseepremiseYear(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
        #endregion

        #region  ISD Manual Distribution
        /// <summary>
        /// Get ISD Manual Distribution Data
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="IsEligible"></param>
        /// <param name="DocType"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GST_ISDManualDistribution_DALC_GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, int IsEligible, int DocType, ref BrasatiaException.BrasatiaException webexception)
        {
            SharedDalc _GST_ISDManualDistribution_DALC = new SharedDalc(this.obj_GSTApplicatationClass);
            // fillIsdEntityReportDateRange receives the eligibility flag and document type as
            // ints, together with year and month. SharedDalc also serves the insert below.
            return _GST_ISDManualDistribution_DALC.fillIsdEntityReportDateRange(AssesseeId, PremiseId, Fyear, MonthId, IsEligible, DocType, ref webexception);
        }

        /// <summary>
        /// Insert ISD Manual Distribution Entry
        /// </summary>
        /// <param name="bData"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool GST_ISDManualDistribution_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
            // The insert uses SharedDalc too, built fresh for this call from the shared
            // application object.
            return EntityInserter.InsertData(new SharedDalc(this.obj_GSTApplicatationClass), objEntityP, ref  webexception);
        }
        #endregion

        #region Series Master

        /// <summary>
        /// Insert Series Master Entry
        /// </summary>
        /// <param name="bData"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool GST_SeriesMaster_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
            // Series master inserts go through ItcShareMasterInserter.InsertData rather than
            // EntityInserter, using the object from SeriesMaster_DALC.
            return ItcShareMasterInserter.InsertData(SeriesMaster_DALC(this.obj_GSTApplicatationClass), objEntityP, ref  webexception);
        }

        public DataSet GetSeriesMasterData(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            // Year-scoped read of series master rows through
            // SeriesMaster_DALC.GetSeriesMasterData.
            return SeriesMaster_DALC(this.obj_GSTApplicatationClass).GetSeriesMasterData(AssesseeId, PremiseId, Fyear, ref webexception);
        }

        public bool DeleteSeriesMaster_DALC(long assesseeId, long premiseId, int id, int fYear, ref BrasatiaException.BrasatiaException webexception)
        {
            // Single-row delete: calls the DeleteAllSeriesMaster overload that takes one int id in
            // the order assessee, premise, id, year.
            return SeriesMaster_DALC(this.obj_GSTApplicatationClass).DeleteAllSeriesMaster(assesseeId, premiseId, id, fYear, ref webexception);
        }
        public bool DeleteAllSeriesMaster_DALC(long assesseeId, long premiseId, int fYear, ArrayList itemIdForDelete, ref BrasatiaException.BrasatiaException webexception)
        {
            // Batch delete: the DeleteAllSeriesMaster overload that takes fYear before an
            // ArrayList of item ids.
            return SeriesMaster_DALC(this.obj_GSTApplicatationClass).DeleteAllSeriesMaster(assesseeId, premiseId, fYear, itemIdForDelete, ref webexception);
        }
        public DataSet GetSeriesMasterByFileQuery(string[] queries, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            // The GetSeriesMasterData overload that takes an array of query strings instead of
            // ids; the strings are forwarded exactly as given.
            return SeriesMaster_DALC(this.obj_GSTApplicatationClass).GetSeriesMasterData(queries, ref webexception);
        }
        #endregion

        #region 9 ADD DETAILS

        public DataSet GST_9AddDetails_DALC_GetData(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            // Returns getFileUploadMasterData for assessee, premise and year, without the
            // return-type or module arguments that the overload below adds.
            return _GST_9AddDetails_DALC(this.obj_GSTApplicatationClass).getFileUploadMasterData(AssesseeId, PremiseId, Fyear, ref webexception);
        }

        /// <summary>
        /// Read 9  Data From AssesseeId,PremiseId and FinancialYear And Section Wise
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GST_9AddDetails_DALC_GetDataBySection(long AssesseeId, long PremiseId, int Fyear, ReturnType objReturnType, ReturnModule objReturnModule, ref BrasatiaException.BrasatiaException webexception)
        {
            // This overload also passes a ReturnType and a ReturnModule to
            // getFileUploadMasterData.
            return _GST_9AddDetails_DALC(this.obj_GSTApplicatationClass).getFileUploadMasterData(AssesseeId, PremiseId, Fyear, objReturnType, objReturnModule, ref webexception);
        }


        /// <summary>
        /// Insert 9 add details data
        /// </summary>
        /// <param name="bData"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool GST_9AddDetails_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
            // The insert uses the same _GST_9AddDetails_DALC factory as the reads and the three
            // file helpers in this region.
            return EntityInserter.InsertData(_GST_9AddDetails_DALC(this.obj_GSTApplicatationClass), objEntityP, ref  webexception);
        }



        /// <summary>
        /// Write File To Given Path
        /// </summary>
        /// <param name="FilePath"></param>
        /// <param name="FileContent"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool GST_9AddDetails_DALC_WriteFile(string FilePath, byte[] FileContent, ref BrasatiaException.BrasatiaException webexception)
        {
            // The path and byte content are forwarded to writeFile, and its bool result is
            // returned.
            return _GST_9AddDetails_DALC(this.obj_GSTApplicatationClass).writeFile(FilePath, FileContent, ref webexception);
        }

        /// <summary>
        /// Read File From Path
        /// </summary>
        /// <param name="FilePath"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public byte[] GST_9AddDetails_DALC_ReadFile(string FilePath, ref BrasatiaException.BrasatiaException webexception)
        {
            // Returns the byte array that readFile gives for FilePath.
            return _GST_9AddDetails_DALC(this.obj_GSTApplicatationClass).readFile(FilePath, ref webexception);
        }

        /// <summary>
        /// Remove File
        /// </summary>
        /// <param name="FilePath"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool GST_9AddDetails_DALC_RemoveFile(string FilePath, ref BrasatiaException.BrasatiaException webexception)
        {
            // Forwards FilePath to RemoveFile and returns its bool.
            return _GST_9AddDetails_DALC(this.obj_GSTApplicatationClass).RemoveFile(FilePath, ref webexception);
        }

        #endregion

        #region Auditor Master
        /// <summary>
        /// Get data of auditor details
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GST_AuditorMaster_DALC_GetData(ref BrasatiaException.BrasatiaException webexception)
        {
            // Auditor master reads and writes use the object from _GSTR9CManual_DALC. This read
            // takes no ids, only webexception.
            return _GSTR9CManual_DALC(this.obj_GSTApplicatationClass).getAdditorMasterData(ref  webexception);
        }

        /// <summary>
        /// Insert data in auditor master
        /// </summary>
        /// <param name="bData"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool GST_AuditorMaster_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
            // Inserts go through the same _GSTR9CManual_DALC factory as the auditor reads.
            return EntityInserter.InsertData(_GSTR9CManual_DALC(this.obj_GSTApplicatationClass), objEntityP, ref  webexception);
        }

        /// <summary>
        /// Get data for premise master
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="objFormType"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GST_AuditorMaster_DALC_GetPremiseAuditorData(long AssesseeId, long PremiseId, int Fyear, FormType objFormType, ref BrasatiaException.BrasatiaException webexception)
        {
            // The per-premise read also takes Fyear and a FormType value, forwarded to
            // getPremiseAdditorMasterData.
            return _GSTR9CManual_DALC(this.obj_GSTApplicatationClass).getPremiseAdditorMasterData(AssesseeId, PremiseId, Fyear, objFormType, ref  webexception);
        }
        #endregion

        #region
        /// <summary>
        /// Insert certificate B1 master data
        /// </summary>
        /// <param name="bData"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool GST_CertificateB1Master_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
            // B1 certificate inserts use the object from objGST_CertificateB1Master_DALC, which
            // also serves the two reads below.
            return EntityInserter.InsertData(objGST_CertificateB1Master_DALC(this.obj_GSTApplicatationClass), objEntityP, ref  webexception);
        }

        /// <summary>
        /// Read Data Through AssesseeId And Premise Id 
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="FYear"></param>
        /// <param name="AuditorId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GST_CertificateB1Master_DALC_GetData(Double Assesseeid, Double PremiseId, int FYear, long AuditorId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            // The assessee and premise ids arrive as double, Fyear as int and AuditorId as long;
            // getPremisecertificateMasterG9C receives them all unchanged.
            return objGST_CertificateB1Master_DALC(this.obj_GSTApplicatationClass).getPremisecertificateMasterG9C(Assesseeid, PremiseId, FYear, AuditorId, ref  webexception);
        }

        /// <summary>
        /// Get Address
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GST_CertificateB1Master_DALC_GetAddress(Double Assesseeid, Double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            // The address read takes only the two ids, with no year or auditor.
            return objGST_CertificateB1Master_DALC(this.obj_GSTApplicatationClass).getPremiseAddressG1BG(Assesseeid, PremiseId, ref  webexception);
        }
        #endregion

        #region
        /// <summary>
        /// Insert data to certificate B2 master for filing range for gstr 9C
        /// </summary>
        /// <param name="bData"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool GST_CertificateB2Master_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
            // B2 inserts use objGST_CertificateB2Master_DALC, which also serves the address and
            // data reads that follow.
            return EntityInserter.InsertData(objGST_CertificateB2Master_DALC(this.obj_GSTApplicatationClass), objEntityP, ref  webexception);
        }
        /// <summary>
        /// Get address to certificate B2 master for filing range for gstr 9C
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GST_CertificateB2Master_DALC_GetAddress(Double Assesseeid, Double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            // Address lookup for B2, keyed only by assessee and premise.
            return objGST_CertificateB2Master_DALC(this.obj_GSTApplicatationClass).getPremiseAddressG2BG(Assesseeid, PremiseId, ref  webexception);
        }
        /// <summary>
        /// Read Data Through AssesseeId And Premise Id 
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="Auditorid"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GST_CertificateB2Master_DALC_GetData(Double Assesseeid, Double PremiseId, int Fyear, long Auditorid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            // Passes assessee, premise, Fyear and Auditorid to getPremisecertificateMasterG2BG.
            return objGST_CertificateB2Master_DALC(this.obj_GSTApplicatationClass).getPremisecertificateMasterG2BG(Assesseeid, PremiseId, Fyear, Auditorid, ref  webexception);
        }
        #endregion

        #region
        /// <summary>
        /// Read Data Through AssesseeId And Premise Id 
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GST_FilingDate3B_DALC_GetCurrentYearData(long Assesseeid, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            // Whole-year read of 3B filing dates. The month read below adds Monthid and calls
            // getDataBasedonYear instead.
            return objGST_FilingDate3B_DALC(this.obj_GSTApplicatationClass).getDataBasedon3BFilingDateCurrentYear(Assesseeid, PremiseId, Fyear, ref  webexception);
        }
        /// <summary>
        /// Insert Data To 3B
        /// </summary>
        /// <param name="bData"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool GST_FilingDate3B_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
            // The 3B insert shares the objGST_FilingDate3B_DALC factory with both reads in this
            // region.
            return EntityInserter.InsertData(objGST_FilingDate3B_DALC(this.obj_GSTApplicatationClass), objEntityP, ref  webexception);
        }
        /// <summary>
        /// Read the year,month id based on assesseeid,premiseid
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="Monthid"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GST_FilingDate3B_DALC_GetCurrentMonthData(long Assesseeid, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            // Month-scoped counterpart of the current-year read, passing Monthid to
            // getDataBasedonYear.
            return objGST_FilingDate3B_DALC(this.obj_GSTApplicatationClass).getDataBasedonYear(Assesseeid, PremiseId, Fyear, Monthid, ref  webexception);
        }
        #endregion

        #region Upload Documents

        /// <summary>
        /// Insert File Into Upload Documents
        /// </summary>
        /// <param name="bData"></param>
        /// <param name="FileContent"></param>
        /// <param name="FileName"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool GST_UploadDocuments_DALC_Insert(byte[] bData, byte[] FileContent, string FileName, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
            // Passes the deserialized entity list together with the file bytes and name to the
            // SetUploadDocuments overload on a new GstHelperDALC.
            return new GstHelperDALC(this.obj_GSTApplicatationClass).SetUploadDocuments(objEntityP, FileContent, FileName, ref  webexception);
        }

        /// <summary>
        /// Delete File From Upload Documents
        /// </summary>
        /// <param name="bData"></param>
        /// <param name="FileName"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool GST_UploadDocuments_DALC_DeleteWithFile(byte[] bData, string FileName, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
            // Same helper, but the SetUploadDocuments overload that takes no file content, only
            // the file name.
            return new GstHelperDALC(this.obj_GSTApplicatationClass).SetUploadDocuments(objEntityP, FileName, ref  webexception);
        }

        /// <summary>
        /// Read Data Using AssesseeId,PremiseId AndFinancialYear
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GST_UploadDocuments_DALC_GetCurrentMonthData(long Assesseeid, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            GstHelperDALC objGST_UploadDocuments_DALC = new GstHelperDALC(this.obj_GSTApplicatationClass);
            // Year-scoped read of upload document rows via Get_UploadDocuments.
            return objGST_UploadDocuments_DALC.Get_UploadDocuments(Assesseeid, PremiseId, Fyear, ref  webexception);
        }

        /// <summary>
        /// Read File Using File Name
        /// </summary>
        /// <param name="FileName"></param>
        /// <returns></returns>
        public byte[] GST_UploadDocuments_DALC_GetFile(string FileName)
        {
            GstHelperDALC objGST_UploadDocuments_DALC = new GstHelperDALC(this.obj_GSTApplicatationClass);
            // Has no webexception parameter, so this method offers no error object to the caller;
            // it returns Get_File's bytes as they are.
            return objGST_UploadDocuments_DALC.Get_File(FileName);
        }
        #endregion

        #region GSTR-9C Daata

        /// <summary>
        /// Read Data Using AssesseeId,PremiseId AndFinancialYear
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GST_9CHash_DALC_GetData(long Assesseeid, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            // Passes assessee, premise and Fyear to getdate9cdata on the object from
            // GstrDB_RSTR9CHashDALC.
            return GstrDB_RSTR9CHashDALC(this.obj_GSTApplicatationClass).getdate9cdata(Assesseeid, PremiseId, Fyear, ref  webexception);
        }

        /// <summary>
        /// Inserty Data
        /// </summary>
        /// <param name="bData"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool GST_9CHash_DALC_Insert(byte[] bData, ref BrasatiaException.BrasatiaException webexception)
        {
            List<EntityPChild> objEntityP = EntityListDeserializer.Deserialize(bData);
            // The insert uses the same GstrDB_RSTR9CHashDALC factory as the read above.
            return EntityInserter.InsertData(GstrDB_RSTR9CHashDALC(this.obj_GSTApplicatationClass), objEntityP, ref  webexception);
        }
        #endregion

        /// <summary>
        /// Get Mapped State Data
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GST_MappedStates(ref BrasatiaException.BrasatiaException webexception)
        {
            // Takes no ids: GSTMappedStates is called on a new GST_MappedStateDALC with only
            // webexception.
            return new GST_MappedStateDALC(this.obj_GSTApplicatationClass).GSTMappedStates(ref  webexception);
        }
    }
}
