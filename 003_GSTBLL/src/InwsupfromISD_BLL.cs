/*
 * Sends queued inward-supply-from-ISD records to the remote database and offers readers that
 * return DataSets for 3B, 2A yearly, credit-note, ISD distribution, party and amendment queries.
 * Records move from DataGST_InwsupfromISD into a pending child through AddGST_InwsupfromISD, then
 * into the private list through AddInwsupfromISDRecord. InsertInwsupfromISD sends that list and
 * empties it on success. The seven readers from Get3bjsondata to CHECKDATACDNB2B2BAcct make a
 * single attempt; the other methods loop on the dlg field. Every method catches all exceptions and
 * reports them through BrasatiaUtility boxes instead of rethrowing.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using GSTEntity;
using GSTUtility;
using GSTDALC;
using System.Data;
using BrasatiaException;

namespace GSTBLL
{
    /// <summary>
    /// Business Logic Layer for GST_InwsupfromISD table
    /// </summary>
    public partial class InwsupfromISD_BLL : bll_UtilFunction
    {
        #region PrivateMembers and InitializeInstances
        private BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// The retry loops test this field, not the locals declared in the general catch blocks. It
        /// keeps its value between calls, so an earlier Retry answer can still be set when a later
        /// call starts; the general catch blocks of the loops clear it.
        /// </summary>
        private DialogResult dlg;
        /// <summary>
        /// Records queued by AddInwsupfromISDRecord. A successful insert clears the list, so each
        /// insert sends everything queued since the last successful one.
        /// </summary>
        private List<EntityPChild> InwsupfromISDList;
        /// <summary>
        /// Pending child filled by AddGST_InwsupfromISD; AddInwsupfromISDRecord queues it and puts
        /// a new one in its place.
        /// </summary>
        private EntityPChild Objepc;
        /// <summary>
        ///GST_InwsupfromISD class
        /// </summary>
        public GST_InwsupfromISD DataGST_InwsupfromISD;

        /// <summary>
        /// Sets up an empty queue, a new pending child and a new entity, so staging can start right
        /// away.
        /// </summary>
        public InwsupfromISD_BLL()
        {
            InwsupfromISDList = new List<EntityPChild>();
            Objepc = new EntityPChild();
            DataGST_InwsupfromISD = new GST_InwsupfromISD();
        } 
        #endregion
        /// <summary>
        /// To pass the Gst_InwsupfromISD as Entity Class to Child class
        /// </summary>
        public void AddGST_InwsupfromISD()
        {
            // The field is reassigned after being handed to SetEntityChild, so later edits through
            // it reach whatever EntiyBagClass returns; this class uses EntiyBagClass where the
            // others use a type-specific getter.
            Gst_Util.SetEntityChild(Objepc, DataGST_InwsupfromISD);
            DataGST_InwsupfromISD = Gst_Util.EntiyBagClass();
        }
        /// <summary>
        /// To Add GST_InwsupfromISD to list
        /// </summary>
        public void AddInwsupfromISDRecord()
        {
            // Swapping in a new child after queueing keeps the next staged record apart from the
            // queued one.
            Gst_Util.Add<EntityPChild>(InwsupfromISDList, Objepc);
            Objepc = new EntityPChild();
        }

        /// <summary>
        /// To Insert GST_InwsupfromISD 
        /// </summary>
        public bool InsertInwsupfromISD(out BrasatiaException.BrasatiaException webexception)
        {
            // Starts false, so a general error before the data call returns false.
            bool result = false;
            webexception = objGeneral.GetWEBException();
            do
            {
                try
                {
                    // Every queued record goes into one payload, rebuilt on each attempt.
                    byte[] xml = Gst_Util.EntiyXml(InwsupfromISDList);
                    bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                    // The whole list goes to objGST_InwsupfromISD in one call, and result takes
                    // its return value.
                    result = objGST_InwsupfromISD.InsertInwsupfromISD(remoteClient, xml, out  webexception);
                    if (result)
                    {
                        // The list is emptied before END_CONN, so if ending the connection throws,
                        // the list is still empty and, with result already true, the method
                        // returns true.
                        InwsupfromISDList.Clear();
                    }
                    objDALC_Util.END_CONN(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // Cancel returns false; otherwise the socket message is shown, and another
                    // attempt runs only if the answer here was Retry.
                    dlg = BrasatiaUtility.ShowConnectionFailed(this);
                    if (dlg == DialogResult.Cancel)
                    {
                        return false;
                    }
                    else
                    {
                        BrasatiaUtility.ShowSocketException(this);
                        continue;
                    }
                }
                catch (Exception ex)
                {
                    // This local hides the field, so the answer here does not decide the loop. The
                    // field is cleared, so the continue ends the loop.
                    DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSuppliesISDUpdationInwsupfromISD);
                    this.dlg = DialogResult.None;
                    continue;
                }
                // Reached after any call that returns without throwing, including one that returns
                // false; a false insert leaves the list intact for the next call.
                break;
            } while (dlg == DialogResult.Retry);
            return result;
        }
        /// <summary>
        /// To retrive 3B Json Data
        /// </summary>
        /// <param name="AssesseeId"> Assessee Id</param>
        /// <param name="PremiseId"> Premises Id</param>
        /// <param name="Fyear">Financial Year Id</param>
        /// <param name="MonthId"> Month/Quarter Id</param>
        /// <param name="returnPeriod">Month/Quarter</param>
        /// <param name="Type"> Gross/Summary</param>
        public DataSet Get3bjsondata(long AssesseeId, long PremiseId, int Fyear, int MonthId, string returnPeriod, string Type, out BrasatiaException.BrasatiaException webexception)
        {
            // A single attempt with no retry loop: whatever the error and whatever the answer, the
            // method returns ds, which stays empty unless the query returned before the failure.
            DataSet ds = new DataSet();
            webexception = objGeneral.GetWEBException();
            try
            {
                bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                // returnPeriod and Type pass through unchanged alongside the numeric ids.
                ds = objGST_InwsupfromISD.GetGSTR_3BJsonData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, returnPeriod, Type, out  webexception);
                objDALC_Util.END_CONN(remoteClient);
            }
            catch (System.Net.Sockets.SocketException)
            {
                // Both branches fall through to the return; Cancel only skips the socket message,
                // and the answer is left in the dlg field.
                dlg = BrasatiaUtility.ShowConnectionFailed(this);
                if (dlg == DialogResult.Cancel)
                {

                }
                else
                {
                    BrasatiaUtility.ShowSocketException(this);

                }
            }
            catch (Exception ex)
            {
                // Errors are reported under the Get3bjsondata message key, and ds is returned as
                // it stands.
                DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSuppliesISDUpdationGet3bjsondata);
            }
            return ds;
        }
        /// <summary>
        /// To Retrieve 3b app data
        /// </summary>
        /// <param name="AssesseeId"> Assessee Id</param>
        /// <param name="PremiseId"> Premises Id </param>
        /// <param name="Fyear"> Financial Year Id</param>
        /// <param name="MonthId"> Month/Quarter Id</param>
        public DataSet Get3bVs1(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Same single-attempt pattern as Get3bjsondata, against GetGSTR_3Bvs1, with no period
            // or type arguments.
            DataSet ds = new DataSet();
            webexception = objGeneral.GetWEBException();
            try
            {
                bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                ds = objGST_InwsupfromISD.GetGSTR_3Bvs1(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out  webexception);
                objDALC_Util.END_CONN(remoteClient);
            }
            catch (System.Net.Sockets.SocketException)
            {
                // Either answer ends the method; a Retry here does not repeat the call, because
                // there is no loop.
                dlg = BrasatiaUtility.ShowConnectionFailed(this);
                if (dlg == DialogResult.Cancel)
                {

                }
                else
                {
                    BrasatiaUtility.ShowSocketException(this);

                }
            }
            catch (Exception ex)
            {
                DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSuppliesISDUpdationGet3bVs1);
            }
            return ds;
        }
        /// <summary>
        /// To retrieve gstr2a data
        /// </summary>
        /// <param name="AssesseeId"> Assessee Id</param>
        /// <param name="PremiseId"> Premises Id </param>
        /// <param name="Fyear"> Financial Year Id</param>
        /// <param name="MonthId"> Month/Quarter Id</param>
        public DataSet GetYearlyJson(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Single attempt against GetGSTR2AYearly; the result is empty if the call fails before
            // returning.
            DataSet ds = new DataSet();
            webexception = objGeneral.GetWEBException();
            try
            {
                bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                ds = objGST_InwsupfromISD.GetGSTR2AYearly(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out  webexception);
                objDALC_Util.END_CONN(remoteClient);
            }
            catch (System.Net.Sockets.SocketException)
            {
                // Cancel and any other answer both end the method after the catch; only the socket
                // message differs.
                dlg = BrasatiaUtility.ShowConnectionFailed(this);
                if (dlg == DialogResult.Cancel)
                {

                }
                else
                {
                    BrasatiaUtility.ShowSocketException(this);

                }
            }
            catch (Exception ex)
            {
                DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSuppliesISDUpdationGetYearlyJson);
            }
            return ds;
        }
        /// <summary>
        /// Get Yearly Data Refund Json 
        /// </summary>
        /// <param name="AssesseeId"> Assessee Id</param>
        /// <param name="PremiseId"> Premises Id </param>
        /// <param name="Fyear"> Financial Year Id</param>
        /// <param name="MonthId"> Month/Quarter Id</param>
        public DataSet GetYearlyJsonRefund(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Same as GetYearlyJson except for the data call, GetGSTR2AYearlyRefund.
            DataSet ds = new DataSet();
            webexception = objGeneral.GetWEBException();
            try
            {
                bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                ds = objGST_InwsupfromISD.GetGSTR2AYearlyRefund(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out  webexception);
                objDALC_Util.END_CONN(remoteClient);
            }
            catch (System.Net.Sockets.SocketException)
            {
                // Same socket handling as the other single-attempt readers: nothing is retried.
                dlg = BrasatiaUtility.ShowConnectionFailed(this);
                if (dlg == DialogResult.Cancel)
                {

                }
                else
                {
                    BrasatiaUtility.ShowSocketException(this);

                }
            }
            catch (Exception ex)
            {
                // Errors are reported under the GetYearlyJson message key, the same key
                // GetYearlyJson uses.
                DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSuppliesISDUpdationGetYearlyJson);
            }
            return ds;
        }
        /// <summary>
        /// To retrieve cdnb2b data
        /// </summary>
        /// <param name="AssesseeId"> Assessee Id</param>
        /// <param name="PremiseId"> Premises Id </param>
        /// <param name="Fyear"> Financial Year Id</param>
        /// <param name="MonthId"> Month/Quarter Id</param>
        public DataSet CHECKDATACDNB2B(long AssesseeId, long PremiseId, int Fyear, string MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // In the credit-note readers MonthId is a string, passed on as is; one attempt, no
            // retry.
            DataSet ds = new DataSet();
            webexception = objGeneral.GetWEBException();
            try
            {
                bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                ds = objGST_InwsupfromISD.GetGSTR2ACDNB2B(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out  webexception);
                objDALC_Util.END_CONN(remoteClient);
            }
            catch (System.Net.Sockets.SocketException)
            {
                dlg = BrasatiaUtility.ShowConnectionFailed(this);
                if (dlg == DialogResult.Cancel)
                {

                }
                else
                {
                    BrasatiaUtility.ShowSocketException(this);

                }
            }
            catch (Exception ex)
            {
                DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSuppliesISDUpdationCHECKDATACDNB2B);
            }
            return ds;
        }
        /// <summary>
        /// To get cdnb2b2b data
        /// </summary>
        /// <param name="AssesseeId"> Assessee Id</param>
        /// <param name="PremiseId"> Premises Id </param>
        /// <param name="Fyear"> Financial Year Id</param>
        /// <param name="MonthId"> Month/Quarter Id</param>
        public DataSet CHECKDATACDNB2B2B(long AssesseeId, long PremiseId, int Fyear, string MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Single attempt against GetGSTR2ACDNB2B2B with the same arguments as CHECKDATACDNB2B.
            DataSet ds = new DataSet();
            webexception = objGeneral.GetWEBException();
            try
            {
                bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                ds = objGST_InwsupfromISD.GetGSTR2ACDNB2B2B(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out  webexception);
                objDALC_Util.END_CONN(remoteClient);
            }
            catch (System.Net.Sockets.SocketException)
            {
                dlg = BrasatiaUtility.ShowConnectionFailed(this);
                if (dlg == DialogResult.Cancel)
                {

                }
                else
                {
                    BrasatiaUtility.ShowSocketException(this);

                }
            }
            catch (Exception ex)
            {
                // Shares the CHECKDATACDNB2B message key, so the key alone does not tell an error
                // here from one in CHECKDATACDNB2B.
                DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSuppliesISDUpdationCHECKDATACDNB2B);
            }
            return ds;
        }
        /// <summary>
        /// To get cdnb2b2b data By Acct
        /// </summary>
        /// <param name="AssesseeId"> Assessee Id</param>
        /// <param name="PremiseId"> Premises Id </param>
        /// <param name="Fyear"> Financial Year Id</param>
        /// <param name="MonthId"> Month/Quarter Id</param>
        public DataSet CHECKDATACDNB2B2BAcct(long AssesseeId, long PremiseId, int Fyear, string MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Single attempt against GetGSTR2ACDNB2B2BAcct; same arguments and outcome as the
            // other credit-note readers.
            DataSet ds = new DataSet();
            webexception = objGeneral.GetWEBException();
            try
            {
                bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                ds = objGST_InwsupfromISD.GetGSTR2ACDNB2B2BAcct(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out  webexception);
                objDALC_Util.END_CONN(remoteClient);
            }
            catch (System.Net.Sockets.SocketException)
            {
                dlg = BrasatiaUtility.ShowConnectionFailed(this);
                if (dlg == DialogResult.Cancel)
                {

                }
                else
                {
                    BrasatiaUtility.ShowSocketException(this);

                }
            }
            catch (Exception ex)
            {
                // Also reported under the CHECKDATACDNB2B key.
                DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSuppliesISDUpdationCHECKDATACDNB2B);
            }
            return ds;
        }
        /// <summary>
        /// To GET ISD DATA
        /// </summary>
        /// <param name="Assesseeid"> Assessee Id</param>
        /// <param name="PremiseId">Premises Id </param>
        /// <param name="Monthid"> Month/Quarter Id</param>
        /// <param name="Fyear"> Financial Year Id</param>
        public DataSet GetDataISD(double Assesseeid, double PremiseId, int Monthid, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            // Unlike the readers above, this one retries; it goes through objGst_ISD_ISD, takes
            // double ids and passes Monthid before Fyear.
            DataSet resultData = new DataSet();
            webexception = objGeneral.GetWEBException();
            do
            {
                try
                {
                    bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                    resultData = objGst_ISD_ISD.GetInterStateDistribution(remoteClient, Assesseeid, PremiseId, Monthid, Fyear, out  webexception);
                    objDALC_Util.END_CONN(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // Cancel returns the empty DataSet at once; any other answer loops only if it
                    // was Retry.
                    dlg = BrasatiaUtility.ShowConnectionFailed(this);
                    if (dlg == DialogResult.Cancel)
                    {
                        return resultData;
                    }
                    else
                    {
                        BrasatiaUtility.ShowSocketException(this);
                        continue;
                    }
                }
                catch (Exception ex)
                {
                    // As in the insert, a general error never repeats the query; resultData is
                    // returned as it stands.
                    DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSuppliesISDUpdationGetDataISD);
                    this.dlg = DialogResult.None;
                    continue;
                }
                break;
            } while (dlg == DialogResult.Retry);
            return resultData;
        }
        /// <summary>
        ///  To GET ISD DATA
        /// </summary>  /// <param name="Assesseeid">Assessee Id</param>
        /// <param name="PremiseId">Premises Id </param>
        /// <param name="Monthid"> Month/Quarter Id</param>
        /// <param name="Fyear"> Financial Year Id</param>
        public DataSet GetDataISDQuarterly(double Assesseeid, double PremiseId, string Monthid, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            // Quarterly form of GetDataISD: Monthid is a string and the request goes to
            // GetInterStateDistributionQuarterly; errors share the GetDataISD message key.
            DataSet resultData = new DataSet();
            webexception = objGeneral.GetWEBException();
            do
            {
                try
                {
                    bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                    resultData = objGst_ISD_ISD.GetInterStateDistributionQuarterly( remoteClient, Assesseeid, PremiseId, Monthid, Fyear, out  webexception);
                    objDALC_Util.END_CONN(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // Same socket handling as GetDataISD.
                    dlg = BrasatiaUtility.ShowConnectionFailed(this);
                    if (dlg == DialogResult.Cancel)
                    {
                        return resultData;
                    }
                    else
                    {
                        BrasatiaUtility.ShowSocketException(this);
                        continue;
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSuppliesISDUpdationGetDataISD);
                    this.dlg = DialogResult.None;
                    continue;
                }
                break;
            } while (dlg == DialogResult.Retry);
            return resultData;
        }
        /// <summary>
        /// To get party details by Id
        /// </summary>
        /// <param name="prmPartyId"> Party id</param>
        public DataSet GetDataParty_ById(int prmPartyId, out BrasatiaException.BrasatiaException webexception)
        {
            // Looks up a party by its integer id through objGST_InwsupfromISD, with the same retry
            // loop.
            DataSet resultData = new DataSet();
            webexception = objGeneral.GetWEBException();
            do
            {
                try
                {
                    bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                    resultData = objGST_InwsupfromISD.GetPartyById(remoteClient, prmPartyId, out  webexception);
                    objDALC_Util.END_CONN(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // Cancel returns the empty DataSet; an answer of Retry runs the lookup again,
                    // starting from the connection step.
                    dlg = BrasatiaUtility.ShowConnectionFailed(this);
                    if (dlg == DialogResult.Cancel)
                    {
                        return resultData;
                    }
                    else
                    {
                        BrasatiaUtility.ShowSocketException(this);
                        continue;
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSuppliesISDUpdationGetDataParty_ById);
                    this.dlg = DialogResult.None;
                    continue;
                }
                break;
            } while (dlg == DialogResult.Retry);
            return resultData;
        }

        /// <summary>
        /// Delete Inwsupfrom ISD
        /// </summary>
        /// <param name="AsseesseID"> Assessee Id</param>
        /// <param name="PremiseID"> Premises Id </param>
        public bool DeleteInwsupfromISD(double AsseesseID, double PremiseID, out BrasatiaException.BrasatiaException webexception)
        {
            // Passes only the assessee and premise ids; false comes back on Cancel, or when a
            // general error stops the call before a result is set.
            bool result = false;
            webexception = objGeneral.GetWEBException();
            do
            {
                try
                {
                    bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                    result = objGST_InwsupfromISD.DeleteInwsupfromISD(remoteClient, AsseesseID, PremiseID, out  webexception);
                    objDALC_Util.END_CONN(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // Cancel returns false; a Retry answer runs the whole
                    // connect-delete-disconnect sequence again.
                    dlg = BrasatiaUtility.ShowConnectionFailed(this);
                    if (dlg == DialogResult.Cancel)
                    {
                        return false;
                    }
                    else
                    {
                        BrasatiaUtility.ShowSocketException(this);
                        continue;
                    }
                }
                catch (Exception ex)
                {
                    // A general error ends the loop with result still false, unless the delete had
                    // already returned.
                    DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSuppliesISDUpdationDeleteInwsupfromISD);
                    this.dlg = DialogResult.None;
                    continue;
                }
                break;
            } while (dlg == DialogResult.Retry);
            return result;
        }
        /// <summary>
        /// To check the GSTR3BAmmendment
        /// </summary>
        /// <param name="Fyear"> Finacial Year</param>
        /// <param name="Month"> Month</param>
        /// <param name="ProcName">Procedure Name</param>
        /// <param name="GSTAsseessId"> Assessee Id</param>
        /// <param name="GSTPremiseId"> Premises Id</param>
        /// <param name="Premisestatecode"> Premises State Code</param>
        public DataSet GSTR3BAmmendment(int Fyear, int Month, string ProcName, double GSTAsseessId, double GSTPremiseId, string Premisestatecode, out BrasatiaException.BrasatiaException webexception)
        {
            // resultData stays empty unless the amendment query returns.
            DataSet resultData = new DataSet();
            webexception = objGeneral.GetWEBException();
            do
            {
                try
                {
                    bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                    // ProcName and Premisestatecode go to objGst_ReturnOthers unchanged, alongside
                    // the period and ids.
                    resultData = objGst_ReturnOthers.GSTR3BAmmendment(remoteClient, Fyear, Month, ProcName, GSTAsseessId, GSTPremiseId, Premisestatecode, out  webexception);
                    objDALC_Util.END_CONN(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // Trace of the socket path: on Cancel, the empty branch falls out of the catch
                    // to the break, so the loop ends and the empty DataSet is returned, the same
                    // outcome the other readers reach with an explicit return.
                    dlg = BrasatiaUtility.ShowConnectionFailed(this);
                    if (dlg == DialogResult.Cancel)
                    {
                        
                    }
                    else
                    {
                        // Any other answer shows the socket message; the continue then repeats the
                        // attempt only for Retry.
                        BrasatiaUtility.ShowSocketException(this);
                        continue;
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSuppliesISDUpdationGSTR3BAmmendment);
                    this.dlg = DialogResult.None;
                    continue;
                }
                break;
            } while (dlg == DialogResult.Retry);
            return resultData;
        }
        /// <summary>
        /// To check the GSTR3BAmmendmentQuarterly
        /// </summary>
        /// <param name="Fyear"> Financial Year</param>
        /// <param name="Month">Quarter</param>
        /// <param name="ProcName">Procedure Name</param>
        /// <param name="GSTAsseessId"> Assessee Id</param>
        /// <param name="GSTPremiseId"> Premises Id</param>
        /// <param name="Premisestatecode"> Premises State Code</param>
        public DataSet GSTR3BAmmendmentQuarterly(int Fyear, string Month, string ProcName, double GSTAsseessId, double GSTPremiseId, string Premisestatecode, out BrasatiaException.BrasatiaException webexception)
        {
            // Quarterly form of GSTR3BAmmendment with Month as a string; its Cancel branch is
            // empty too, so the loop leaves through the break.
            DataSet resultData = new DataSet();
            webexception = objGeneral.GetWEBException();
            do
            {
                try
                {
                    bool dbFound = objDALC_Util.ESTABLISH_CONN(remoteClient, ClientDBName);
                    // Month, ProcName and the ids go to GSTR3BAmmendmentQuarterly unchanged.
                    resultData = objGst_ReturnOthers.GSTR3BAmmendmentQuarterly(remoteClient, Fyear, Month, ProcName, GSTAsseessId, GSTPremiseId, Premisestatecode, out  webexception);
                    objDALC_Util.END_CONN(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // As in GSTR3BAmmendment, Cancel falls through to the break instead of
                    // returning.
                    dlg = BrasatiaUtility.ShowConnectionFailed(this);
                    if (dlg == DialogResult.Cancel)
                    {

                    }
                    else
                    {
                        BrasatiaUtility.ShowSocketException(this);
                        continue;
                    }
                }
                catch (Exception ex)
                {
                    // Reported under its own quarterly message key; the reset field then ends the
                    // loop.
                    DialogResult dlg = BrasatiaUtility.ShowException(this, ex, cur.InwardSuppliesISDUpdationGSTR3BAmmendmentQuarterly);
                    this.dlg = DialogResult.None;
                    continue;
                }
                break;
            } while (dlg == DialogResult.Retry);
            return resultData;
        }
    }
}
