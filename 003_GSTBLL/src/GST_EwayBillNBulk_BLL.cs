/*
 * Builds bulk e-way bill records as a parent holding a bulk master and bulk item children. It
 * queues finished parents and sends the queue in one serialized batch through GST_EwayBillCon_DALC
 * for insert or update. The other methods read or write single pieces of e-way bill data, such as
 * transporter lists, vehicle numbers and portal credentials, through several DALC classes. Each
 * data call sits between ResetPool and ToggleConnections on the inherited remoteClient. In the
 * looping methods, OK on the socket dialog repeats the call. The two credential checks try once,
 * and the two single-row updates only log.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using WebtelException;
using GSTEntity;
using GSTDALC;
using GSTUtility;
using System.Data;
namespace GSTBLL
{
    /// <summary>
    /// Uses the inherited remoteClient and ClientDBName, together with ResetPool and
    /// ToggleConnections, in each data method.
    /// </summary>
    public class GST_EwayBillNBulk_BLL : bll_UtilFunction
    {
        WebtelException.WebtelException webtelexp;
        /// <summary>
        /// The parent that Add_EwayBillbulkMaster and Add_EwayBillBulkItem attach to.
        /// AddObjBulkMaster queues it and then replaces it with the result of GetParentEntity().
        /// </summary>
        public EntityPChild Parent;
        /// <summary>
        /// Queued parents. Insert and Update serialize all of them on each attempt, and nothing in
        /// this class removes them afterwards, so a second send on the same instance includes
        /// earlier parents.
        /// </summary>
        List<EntityPChild> EntityPChildList;
        /// <summary>
        /// The bulk master to fill before Add_EwayBillbulkMaster. That call re-points this field to
        /// the object from Getgst_ewaybillbulkmaster.
        /// </summary>
        public gst_ewaybillbulkmaster Data_gst_ewaybillbulkmaster;
        /// <summary>
        /// The bulk item to fill before each Add_EwayBillBulkItem. Each call re-points this field
        /// to the object from Getgst_ewaybillbulkitem.
        /// </summary>
        public gst_ewaybillbulkitem Data_gst_ewaybillbulkitem;
        /// <summary>
        /// Most recent socket-dialog answer for the whole instance. Every catch block in a loop
        /// writes it before the while test reads it, so values from earlier calls do not carry over
        /// into a decision.
        /// </summary>
        DialogResult dg_error;
        /// <summary>
        /// Creates the queue, the first Parent and both data objects, so the Add methods can run
        /// right after construction.
        /// </summary>
        public GST_EwayBillNBulk_BLL()
        {
            EntityPChildList = new List<EntityPChild>();
            Parent = new EntityPChild();
            Data_gst_ewaybillbulkmaster = new gst_ewaybillbulkmaster();
            Data_gst_ewaybillbulkitem = new gst_ewaybillbulkitem();
        }
        /// <summary>
        /// First step of a record: attaches the filled bulk master to the current Parent, then
        /// re-points the field for the next master.
        /// </summary>
        public void Add_EwayBillbulkMaster()
        {
            Utility.EntityUtil.GetParentEntity(Parent, Data_gst_ewaybillbulkmaster);
            Data_gst_ewaybillbulkmaster = Utility.EntityUtil.Getgst_ewaybillbulkmaster();
        }


        /// <summary>
        /// Attaches the filled item under the entity that GetParentEntity(Parent) returns, then
        /// re-points the item field. Call it once per item while the intended Parent is still
        /// current.
        /// </summary>
        public void Add_EwayBillBulkItem()
        {
            Utility.EntityUtil.GetChildEntity(Utility.EntityUtil.GetParentEntity(Parent), Data_gst_ewaybillbulkitem);
            Data_gst_ewaybillbulkitem = Utility.EntityUtil.Getgst_ewaybillbulkitem();
        }

        /// <summary>
        /// Last step of a record: queues Parent and replaces it with GetParentEntity(), so masters
        /// and items added afterwards form the next record.
        /// </summary>
        public void AddObjBulkMaster()
        {
            Utility.UtilFunctions.Add(EntityPChildList, Parent);
            Parent = Utility.EntityUtil.GetParentEntity();
        }
        /// <summary>
        /// Batch insert of every queued parent through GST_EwayBillCon_DALC.Insert. The result is
        /// the DALC's bool on success and false otherwise.
        /// </summary>
        public bool Insert(out WebtelException.WebtelException webexception)
        {
            bool res = false;
            // Set before the loop so the out parameter has a value on every exit, including
            // exceptions. The DALC can overwrite it through ref.
            webexception = Utility.ConstVariables.WebtelException;
            do
            {
                try
                {
                    // Serialized again on each attempt, so a retry after a socket failure sends
                    // the list as it stands at that moment.
                    byte[] objectArray = Utility.EntityUtil.ConvertListToByteArray(EntityPChildList);
                    bool check = ResetPool(remoteClient, bll_UtilFunction.ClientDBName);
                    res = new GST_EwayBillCon_DALC().Insert(remoteClient, objectArray, ref webexception);
                    ToggleConnections(remoteClient);
                    // Leaves at once on success, so the while test is only reached after a catch
                    // has set dg_error.
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // OK means retry. Any other answer closes this object and ends the loop.
                    dg_error = Utility.UtilFunctions.BLLerrReport(this);
                    if (dg_error == DialogResult.OK)
                    {
                        dg_error = DialogResult.Retry;
                    }
                    else
                    {
                        Utility.UtilFunctions.Close(this);
                    }
                }
                catch (Exception ex)
                {
                    // Logged exceptions leave res false and end the loop.
                    DialogResult dr = Utility.UtilFunctions.LogException(this, ex, "Exception in Insert");
                    dg_error = DialogResult.None;

                }
            } while (dg_error == DialogResult.Retry);
            return res;
        }
        /// <summary>
        /// Mirror of Insert for changes: it uses the same serialized list, calls
        /// GST_EwayBillCon_DALC.Update, and follows the same retry and logging rules.
        /// </summary>
        public bool Update(out WebtelException.WebtelException webexception)
        {
            bool res = false;
            webexception = Utility.ConstVariables.WebtelException;
            do
            {
                try
                {
                    byte[] objectArray = Utility.EntityUtil.ConvertListToByteArray(EntityPChildList);
                    bool check = ResetPool(remoteClient, bll_UtilFunction.ClientDBName);
                    res = new GST_EwayBillCon_DALC().Update(remoteClient, objectArray, ref webexception);
                    // Skipped when Update throws, and the next attempt begins again from
                    // serialization and ResetPool.
                    ToggleConnections(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dg_error = Utility.UtilFunctions.BLLerrReport(this);
                    if (dg_error == DialogResult.OK)
                    {
                        dg_error = DialogResult.Retry;
                    }
                    else
                    {
                        Utility.UtilFunctions.Close(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dr = Utility.UtilFunctions.LogException(this, ex, "Exception in Insert");
                    dg_error = DialogResult.None;

                }
            } while (dg_error == DialogResult.Retry);
            return res;
        }
        /// <summary>
        /// Reads current-month data through GST_EwayBillCons_DALC, the same DALC that
        /// GST_EwayBillCons_BLL uses for this read.
        /// </summary>
        public DataSet GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
        {
            // Starts as an empty DataSet, so the caller gets an empty set rather than null when no
            // DALC result was assigned.
            DataSet ds = new DataSet();
            webexception = Utility.ConstVariables.WebtelException;
            do
            {
                try
                {
                    /////Reset Pool.
                    bool check = ResetPool(remoteClient, bll_UtilFunction.ClientDBName);
                    /////On Success this method will be called for BLL Operation.
                    ds = new GST_EwayBillCons_DALC().GetCurrentMonthData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    /////Toggle COnnection.
                    ToggleConnections(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // OK becomes Retry and the loop restarts from ResetPool. Any other answer
                    // calls Close(this), and the loop ends unless that answer was itself Retry.
                    dg_error = Utility.UtilFunctions.BLLerrReport(this);
                    if (dg_error == DialogResult.OK)
                    {
                        dg_error = DialogResult.Retry;
                    }
                    else
                    {
                        Utility.UtilFunctions.Close(this);
                    }
                }
                catch (Exception ex)
                {
                    // Non-socket errors go to BLLexHandler. Setting dg_error to None stops the
                    // loop, and the empty DataSet is returned.
                    DialogResult dr = Utility.UtilFunctions.BLLexHandler(this, ex, "Exception in Searching Details");
                    dg_error = DialogResult.None;
                }
            } while (dg_error == DialogResult.Retry);
            return ds;
        }
        /// <summary>
        /// startDate and endDate default to empty strings and are forwarded unchanged, after
        /// webexception, to GST_EwayBill_DALC.GetDataToGenerate. How the two dates filter rows is
        /// decided there, not here.
        /// </summary>
        public DataSet GetDataToGenerate(long AssesseeId, long PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception,string startDate="",string endDate="")
        {
            DataSet ds = new DataSet();
            webexception = Utility.ConstVariables.WebtelException;
            do
            {
                try
                {
                    /////Reset Pool.
                    bool check = ResetPool(remoteClient, bll_UtilFunction.ClientDBName);
                    /////On Success this method will be called for BLL Operation.
                    ds = new GSTDALC.GST_EwayBill_DALC().GetDataToGenerate(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception, startDate, endDate);
                    /////Toggle COnnection.
                    ToggleConnections(remoteClient);
                    // On success, the DALC's DataSet replaces the empty one created at the start
                    // and is returned.
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dg_error = Utility.UtilFunctions.BLLerrReport(this);
                    if (dg_error == DialogResult.OK)
                    {
                        dg_error = DialogResult.Retry;
                    }
                    else
                    {
                        Utility.UtilFunctions.Close(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dr = Utility.UtilFunctions.BLLexHandler(this, ex, "Exception in Searching Details");
                    dg_error = DialogResult.None;
                }
            } while (dg_error == DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Runs once, with no retry loop. A socket failure returns the empty DataSet and leaves no
        /// Retry value in dg_error.
        /// </summary>
        public DataSet CheckUseridAndPasswordOFEwayBill(long AssesseeId, long PremiseId, out WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = Utility.ConstVariables.WebtelException;
            try
            {
                /////Reset Pool.
                bool check = ResetPool(remoteClient, bll_UtilFunction.ClientDBName);
                /////On Success this method will be called for BLL Operation.
                ds = new EwayBillDALC().CheckUseridAndPasswordOFEwayBill(remoteClient, AssesseeId, PremiseId, ref webexception);
                /////Toggle COnnection.
                ToggleConnections(remoteClient);
            }
            catch (System.Net.Sockets.SocketException)
            {
                // With no loop, an OK answer does not repeat the call; the method returns the
                // empty DataSet either way.
                dg_error = Utility.UtilFunctions.BLLerrReport(this);
                if (dg_error == DialogResult.OK)
                {
                    dg_error = DialogResult.None;
                }
                else
                {
                    Utility.UtilFunctions.Close(this);
                }
            }
            catch (Exception ex)
            {
                // Other exceptions are handed to BLLexHandler and the empty DataSet is returned,
                // and dg_error is not touched on this path.
                DialogResult dr = Utility.UtilFunctions.BLLexHandler(this, ex, "Exception in Searching Details");
            }

            return ds;
        }
        /// <summary>
        /// Reads business-place rows for one premise from GST_EwayBillReco_DALC, retrying on OK
        /// after socket errors.
        /// </summary>
        public DataSet GetBusinessPlace(long PremiseId, out WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = Utility.ConstVariables.WebtelException;
            do
            {
                try
                {
                    /////Reset Pool.
                    bool check = ResetPool(remoteClient, bll_UtilFunction.ClientDBName);
                    /////On Success this method will be called for BLL Operation.
                    ds = new GST_EwayBillReco_DALC().GetBusinessPlace(remoteClient, PremiseId, ref webexception);
                    /////Toggle COnnection.
                    ToggleConnections(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dg_error = Utility.UtilFunctions.BLLerrReport(this);
                    if (dg_error == DialogResult.OK)
                    {
                        dg_error = DialogResult.Retry;
                    }
                    else
                    {
                        Utility.UtilFunctions.Close(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dr = Utility.UtilFunctions.BLLexHandler(this, ex, "Exception in Searching Details");
                    dg_error = DialogResult.None;
                }
            } while (dg_error == DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Loads transporter names and ids for an assessee and premise through
        /// GST_EwayBillCon_DALC, using the standard retry loop.
        /// </summary>
        public DataSet GetTransporterNameAndID(long AssesseeId, long PremiseId, out WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = Utility.ConstVariables.WebtelException;
            do
            {
                try
                {
                    /////Reset Pool.
                    bool check = ResetPool(remoteClient, bll_UtilFunction.ClientDBName);
                    /////On Success this method will be called for BLL Operation.
                    ds = new GST_EwayBillCon_DALC().GetTransporterNameAndID(remoteClient, AssesseeId, PremiseId, ref webexception);
                    /////Toggle COnnection.
                    ToggleConnections(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dg_error = Utility.UtilFunctions.BLLerrReport(this);
                    if (dg_error == DialogResult.OK)
                    {
                        dg_error = DialogResult.Retry;
                    }
                    else
                    {
                        Utility.UtilFunctions.Close(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dr = Utility.UtilFunctions.BLLexHandler(this, ex, "Exception in Searching Details");
                    dg_error = DialogResult.None;
                }
            } while (dg_error == DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Loads vehicle numbers for one transporter. transporterID is a string and goes to
        /// GST_EwayBillCon_DALC without any check here.
        /// </summary>
        public DataSet GetTransporterVehicleNo(long AssesseeId, long PremiseId, string transporterID, out WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = Utility.ConstVariables.WebtelException;
            do
            {
                try
                {
                    /////Reset Pool.
                    bool check = ResetPool(remoteClient, bll_UtilFunction.ClientDBName);
                    /////On Success this method will be called for BLL Operation.
                    ds = new GST_EwayBillCon_DALC().GetTransporterVehicleNo(remoteClient, AssesseeId, PremiseId, transporterID, ref webexception);
                    /////Toggle COnnection.
                    ToggleConnections(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dg_error = Utility.UtilFunctions.BLLerrReport(this);
                    if (dg_error == DialogResult.OK)
                    {
                        dg_error = DialogResult.Retry;
                    }
                    else
                    {
                        Utility.UtilFunctions.Close(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dr = Utility.UtilFunctions.BLLexHandler(this, ex, "Exception in Searching Details");
                    dg_error = DialogResult.None;
                }
            } while (dg_error == DialogResult.Retry);
            return ds;
        }
        /// <summary>
        /// Forwards all nine filter values unchanged to GST_EwayBillReco_DALC.GetDataEWayBill.
        /// FromDate and ToDate are ints, and no order between them is enforced here.
        /// </summary>
        public DataSet GetDataEWayBill(long AssesseeId, long PremiseId, int Fyear, int MonthId, long PartyId, string PremiseStCode, string RecordType, int FromDate, int ToDate, out WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = Utility.ConstVariables.WebtelException;
            do
            {
                try
                {
                    /////Reset Pool.
                    bool check = ResetPool(remoteClient, bll_UtilFunction.ClientDBName);
                    /////On Success this method will be called for BLL Operation.
                    ds = new GST_EwayBillReco_DALC().GetDataEWayBill(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, PartyId, PremiseStCode, RecordType, FromDate, ToDate, ref webexception);
                    /////Toggle COnnection.
                    ToggleConnections(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dg_error = Utility.UtilFunctions.BLLerrReport(this);
                    if (dg_error == DialogResult.OK)
                    {
                        dg_error = DialogResult.Retry;
                    }
                    else
                    {
                        Utility.UtilFunctions.Close(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dr = Utility.UtilFunctions.BLLexHandler(this, ex, "Exception in Searching Details");
                    dg_error = DialogResult.None;
                }
            } while (dg_error == DialogResult.Retry);
            return ds;
        }
        /// <summary>
        /// Reads the data for one id through GST_EwayBillReco_DALC, using the standard retry loop.
        /// </summary>
        public DataSet GST_EwayBillGetDataByID(long id, out WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = Utility.ConstVariables.WebtelException;
            do
            {
                try
                {
                    /////Reset Pool.
                    bool check = ResetPool(remoteClient, bll_UtilFunction.ClientDBName);
                    /////On Success this method will be called for BLL Operation.
                    ds = new GST_EwayBillReco_DALC().GST_EwayBillGetDataByID(remoteClient, id, ref webexception);
                    /////Toggle COnnection.
                    ToggleConnections(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dg_error = Utility.UtilFunctions.BLLerrReport(this);
                    if (dg_error == DialogResult.OK)
                    {
                        dg_error = DialogResult.Retry;
                    }
                    else
                    {
                        Utility.UtilFunctions.Close(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dr = Utility.UtilFunctions.BLLexHandler(this, ex, "Exception in Searching Details");
                    dg_error = DialogResult.None;
                }
            } while (dg_error == DialogResult.Retry);
            return ds;
        }
        /// <summary>
        /// Reads the month's invoice numbers through GST_EwayBillCon_DALC, returning an empty
        /// DataSet when no result was assigned.
        /// </summary>
        public DataSet GetInvNoEWayBilltMaster(long AssesseeId, long PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = Utility.ConstVariables.WebtelException;
            do
            {
                try
                {
                    /////Reset Pool.
                    bool check = ResetPool(remoteClient, bll_UtilFunction.ClientDBName);
                    /////On Success this method will be called for BLL Operation.
                    ds = new GST_EwayBillCon_DALC().GetInvNoEWayBilltMaster(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    /////Toggle COnnection.
                    ToggleConnections(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dg_error = Utility.UtilFunctions.BLLerrReport(this);
                    if (dg_error == DialogResult.OK) { dg_error = DialogResult.Retry; }
                    else
                    {
                        Utility.UtilFunctions.Close(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dr = Utility.UtilFunctions.BLLexHandler(this, ex, "Exception in Searching Details");
                    dg_error = DialogResult.None;
                }
            } while (dg_error == DialogResult.Retry);
            return ds;
        }
        /// <summary>
        /// Deletes the e-way bill rows tied to an invoice id given as a string. Unexpected
        /// exceptions go to LogException rather than BLLexHandler, and the result is false.
        /// </summary>
        public bool DeleteewaybillByInvoiceId(string Id, out WebtelException.WebtelException webexception)
        {
            bool res = false;
            webexception = Utility.ConstVariables.WebtelException;
            do
            {
                try
                {
                    bool check = ResetPool(remoteClient, bll_UtilFunction.ClientDBName);
                    // The DALC's bool is returned as it is; false also comes back when an
                    // exception ends the loop before this assignment.
                    res = new GST_EwayBillCon_DALC().DeleteewaybillByInvoiceId(remoteClient, Id, ref webexception);
                    ToggleConnections(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    dg_error = Utility.UtilFunctions.BLLerrReport(this);
                    if (dg_error == DialogResult.OK)
                    {
                        dg_error = DialogResult.Retry;
                    }
                    else
                    {
                        Utility.UtilFunctions.Close(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult dr = Utility.UtilFunctions.LogException(this, ex, "Exception in Delete");
                    dg_error = DialogResult.None;

                }
            } while (dg_error == DialogResult.Retry);
            return res;
        }
        /// <summary>
        /// Single attempt with one catch for every exception type, so a socket failure here is
        /// logged and gives false without any retry dialog.
        /// </summary>
        public bool UpdateEwayBiilNoAndDate(long AssesseeId, long PremiseId, int Fyear, int MonthId, string EwayBillNo, string EwayBillDate, long id, out WebtelException.WebtelException webexception)
        {
            bool res = false;
            webexception = Utility.ConstVariables.WebtelException;
            try
            {
                bool check = ResetPool(remoteClient, bll_UtilFunction.ClientDBName);
                res = new GST_EwayBillCon_DALC().UpdateEwayBiilNoAndDate(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, EwayBillNo, EwayBillDate, id, ref webexception);
                ToggleConnections(remoteClient);
            }
            catch (Exception ex)
            {
                DialogResult dr = Utility.UtilFunctions.LogException(this, ex, "Exception in addResidence");
            }
            return res;
        }
        /// <summary>
        /// Stores the portal user name and password for a premise, with the same single-attempt,
        /// log-and-return-false handling as UpdateEwayBiilNoAndDate.
        /// </summary>
        public bool UpdateEwayuserNameAndPassword(string UserName, string UserPassword, long AssesseeId, long PremiseId, out WebtelException.WebtelException webexception)
        {
            bool res = false;
            webexception = Utility.ConstVariables.WebtelException;
            try
            {
                bool check = ResetPool(remoteClient, bll_UtilFunction.ClientDBName);
                res = new GST_EwayBillCon_DALC().UpdateEwayuserNameAndPassword(remoteClient, UserName, UserPassword, AssesseeId, PremiseId, ref webexception);
                ToggleConnections(remoteClient);
            }
            catch (Exception ex)
            {
                DialogResult dr = Utility.UtilFunctions.LogException(this, ex, "Exception in addResidence");
            }
            return res;
        }
        /// <summary>
        /// Reads stored credentials for one premise and an ApiCode through GST_EwayBillCon_DALC in
        /// a single attempt. A socket failure returns the empty DataSet after the dialog whatever
        /// the answer, and other exceptions go to BLLexHandler.
        /// </summary>
        public DataSet CheckUseridAndPasswordOFEwayAPI(long AssesseeId, long PremiseId,int ApiCode, out WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = Utility.ConstVariables.WebtelException;
            try
            {
                /////Reset Pool.
                bool check = ResetPool(remoteClient, bll_UtilFunction.ClientDBName);
                /////On Success this method will be called for BLL Operation.
                ds = new GSTDALC.GST_EwayBillCon_DALC().CheckUseridAndPasswordOFEwayAPI(remoteClient, AssesseeId, PremiseId,ApiCode, ref webexception);
                /////Toggle COnnection.
                ToggleConnections(remoteClient);
            }
            catch (System.Net.Sockets.SocketException)
            {
                dg_error = Utility.UtilFunctions.BLLerrReport(this);
                if (dg_error == DialogResult.OK)
                {
                    // This method does not loop, so no Retry value is kept for later calls on
                    // the same instance.
                    dg_error = DialogResult.None;
                }
                else
                {
                    Utility.UtilFunctions.Close(this);
                }
            }
            catch (Exception ex)
            {
                // dg_error is not touched here, so the returned DataSet stays empty and the caller
                // sees no other sign of the failure.
                DialogResult dr = Utility.UtilFunctions.BLLexHandler(this, ex, "Exception in Searching Details");
            }
            // Empty unless the DALC call finished and assigned its result.
            return ds;
        }
    }
}
