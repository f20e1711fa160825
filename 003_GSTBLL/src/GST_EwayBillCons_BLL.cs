/*
 * Builds e-way bill consolidation records as a parent holding master and item children. It queues
 * finished parents and sends the whole queue in one serialized batch for insert or update. It also
 * wraps a set of reads and single-row writes against several DALC classes. Callers fill the data
 * fields, attach them to Parent with the Add methods, then queue Parent before calling Insert or
 * Update. Every data call sits between ResetPool and ToggleConnections on the inherited
 * remoteClient. Most methods repeat a failed call while the user answers OK to the socket-error
 * dialog, keeping that answer in dg_error; three methods make a single attempt.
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
    /// Gets remoteClient, ClientDBName, ResetPool and ToggleConnections from bll_UtilFunction, and
    /// every data method here uses all four in the same order.
    /// </summary>
    public class GST_EwayBillCons_BLL : bll_UtilFunction
    {
        WebtelException.WebtelException webtelexp;
        /// <summary>
        /// The current parent that the Add methods attach master and item objects to. AddObjToList
        /// and Add_EwayBillBulkMaster queue it, then replace it with the result of
        /// GetParentEntity().
        /// </summary>
        public EntityPChild Parent;
        /// <summary>
        /// Queue of parents waiting to be sent. Insert and Update serialize the whole list on every
        /// attempt. The code here only adds to it, so parents queued before one Insert are sent
        /// again by a later Insert or Update on the same instance.
        /// </summary>
        List<EntityPChild> EntityPChildList;
        /// <summary>
        /// The master the caller fills before Add_EwayConsMaster. After that call, this field
        /// refers to the object returned by GetEntity_GST_EwayBillConsMaster.
        /// </summary>
        public GST_EwayBillConsMaster Data_GST_EwayBillConsMaster;
        public GST_EwayBillConsItem Data_GST_EwayBillConsItem;
        public gst_ewaybillbulkmaster Data_gst_ewaybillbulkmaster;
        /// <summary>
        /// Last answer from the socket-error dialog, shared by every method on this instance. A
        /// loop tests it only after a catch block has just set it, so a value left by an earlier
        /// call never decides whether a later loop repeats.
        /// </summary>
        DialogResult dg_error;
        /// <summary>
        /// Creates the list, the first Parent and the three data objects, so the Add methods find
        /// non-null fields right after construction.
        /// </summary>
        public GST_EwayBillCons_BLL()
        {
            EntityPChildList = new List<EntityPChild>();
            Parent = new EntityPChild();
            Data_GST_EwayBillConsMaster = new GST_EwayBillConsMaster();
            Data_GST_EwayBillConsItem = new GST_EwayBillConsItem();
            Data_gst_ewaybillbulkmaster = new gst_ewaybillbulkmaster();
        }

        /// <summary>
        /// Attaches the filled master to Parent, then points the field at the object from
        /// GetEntity_GST_EwayBillConsMaster, so the next master is filled there rather than in the
        /// attached one.
        /// </summary>
        public void Add_EwayConsMaster()
        {
            Utility.EntityUtil.GetParentEntity(Parent, Data_GST_EwayBillConsMaster);
            Data_GST_EwayBillConsMaster = Utility.EntityUtil.GetEntity_GST_EwayBillConsMaster();
        }


        /// <summary>
        /// Attaches the filled item as a child of the entity that GetParentEntity(Parent) returns,
        /// then re-points the field. Items added before AddObjToList go with the current Parent;
        /// once Parent is replaced, they attach to the next record.
        /// </summary>
        public void Add_EwayConsItem()
        {
            Utility.EntityUtil.GetChildEntity(Utility.EntityUtil.GetParentEntity(Parent), Data_GST_EwayBillConsItem);
            Data_GST_EwayBillConsItem = Utility.EntityUtil.GetEntity_GST_EwayBillConsItem();
        }
        /// <summary>
        /// Does for a bulk master what Add_EwayConsMaster and AddObjToList do together: it attaches
        /// the master to Parent, re-points the field, queues Parent and replaces it. Items meant
        /// for this parent must be attached before this call.
        /// </summary>
        public void Add_EwayBillBulkMaster()
        {
            Utility.EntityUtil.GetParentEntity(Parent, Data_gst_ewaybillbulkmaster);
            Data_gst_ewaybillbulkmaster = Utility.EntityUtil.Getgst_ewaybillbulkmaster();
            Utility.UtilFunctions.Add(EntityPChildList, Parent);
            Parent = Utility.EntityUtil.GetParentEntity();
        }

        /// <summary>
        /// Queues the current Parent for the next Insert or Update. It then replaces Parent with
        /// what GetParentEntity() returns, so later Add calls build a separate record.
        /// </summary>
        public void AddObjToList()
        {
            Utility.UtilFunctions.Add(EntityPChildList, Parent);
            Parent = Utility.EntityUtil.GetParentEntity();
        }
        /// <summary>
        /// Sends every queued parent through GST_EwayBillCons_DALC.Insert. Returns the DALC result
        /// on success, and false when a non-socket exception is logged or a socket failure is not
        /// retried.
        /// </summary>
        public bool Insert(out WebtelException.WebtelException webexception)
        {
            bool res = false;
            // An out parameter must be set on every path, so it starts as the shared default. The
            // DALC can replace it through ref.
            webexception = Utility.ConstVariables.WebtelException;
            do
            {
                try
                {
                    // Serialized inside the loop, so each retry sends the list as it stands at
                    // that attempt.
                    byte[] objectArray = Utility.EntityUtil.ConvertListToByteArray(EntityPChildList);
                    // Runs at the start of every attempt, so a retry also repeats this step for
                    // ClientDBName.
                    bool check = ResetPool(remoteClient, bll_UtilFunction.ClientDBName);
                    res = new GST_EwayBillCons_DALC().Insert(remoteClient, objectArray, ref webexception);
                    // Reached only if the DALC call returned. When the call throws, this step is
                    // skipped for that attempt, and the next attempt starts again with ResetPool.
                    ToggleConnections(remoteClient);
                    // Success leaves the loop here without testing dg_error, so the while
                    // condition is only reached from a catch block.
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // BLLerrReport returns a DialogResult. OK is turned into Retry, which repeats
                    // the whole attempt, ResetPool included.
                    dg_error = Utility.UtilFunctions.BLLerrReport(this);
                    if (dg_error == DialogResult.OK)
                    {
                        dg_error = DialogResult.Retry;
                    }
                    else
                    {
                        // Any other answer calls Close(this). The loop then ends unless
                        // BLLerrReport itself returned Retry.
                        Utility.UtilFunctions.Close(this);
                    }
                }
                catch (Exception ex)
                {
                    // Other exceptions are logged here. dg_error is then cleared, so the loop ends
                    // and res stays false.
                    DialogResult dr = Utility.UtilFunctions.LogException(this, ex, "Exception in Insert");
                    dg_error = DialogResult.None;

                }
            } while (dg_error == DialogResult.Retry);
            // False unless the DALC call completed. Because webexception is passed by ref, it
            // holds either the default or whatever the DALC assigned before a failure.
            return res;
        }
        /// <summary>
        /// Same flow as Insert, with the same serialized list, but it calls
        /// GST_EwayBillCons_DALC.Update.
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
                    res = new GST_EwayBillCons_DALC().Update(remoteClient, objectArray, ref webexception);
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
        /// Reads one month's data for an assessee and premise through GST_EwayBillCons_DALC.
        /// Returns the DataSet created at the start, which stays empty when no DALC result was
        /// assigned.
        /// </summary>
        public DataSet GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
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
                    ds = new GST_EwayBillCons_DALC().GetCurrentMonthData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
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
                    // Read methods pass other exceptions to BLLexHandler rather than LogException,
                    // and set dg_error to None to end the loop.
                    DialogResult dr = Utility.UtilFunctions.BLLexHandler(this, ex, "Exception in Searching Details");
                    dg_error = DialogResult.None;
                }
            } while (dg_error == DialogResult.Retry);
            return ds;
        }
        /// <summary>
        /// Same loop as GetCurrentMonthData, but the rows come from
        /// GST_EwayBill_DALC.GetDataToGenerate.
        /// </summary>
        public DataSet GetDataToGenerate(long AssesseeId, long PremiseId, int Fyear, int MonthId, out WebtelException.WebtelException webexception)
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
                    ds = new GSTDALC.GST_EwayBill_DALC().GetDataToGenerate(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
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
        /// Reads the saved portal login for a premise. There is no retry loop here: if the user
        /// picks OK, the method still returns.
        /// </summary>
        public DataSet CheckUseridAndPasswordOFEwayBill(long AssesseeId, long PremiseId, out WebtelException.WebtelException webexception)
        {
            // A socket failure returns this empty DataSet after the dialog, whatever the answer.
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
                dg_error = Utility.UtilFunctions.BLLerrReport(this);
                if (dg_error == DialogResult.OK)
                {
                    // No loop runs here, so no Retry value is left for the next looping method
                    // on this instance to test.
                    dg_error = DialogResult.None;
                }
                else
                {
                    Utility.UtilFunctions.Close(this);
                }
            }
            catch (Exception ex)
            {
                // Other exceptions go to BLLexHandler and leave dg_error unchanged.
                DialogResult dr = Utility.UtilFunctions.BLLexHandler(this, ex, "Exception in Searching Details");
            }

            return ds;
        }
        /// <summary>
        /// Looks up business-place rows by premise alone through GST_EwayBillReco_DALC, using the
        /// usual retry loop.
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
        /// Passes all nine filters unchanged to GST_EwayBillReco_DALC.GetDataEWayBill, including
        /// PartyId, PremiseStCode, RecordType and the int FromDate and ToDate. No range, order or
        /// null check is made here.
        /// </summary>
        public DataSet GetDataEWayBill(long AssesseeId, long PremiseId, int Fyear, int MonthId, long PartyId, string PremiseStCode, string RecordType,int FromDate,int ToDate, out WebtelException.WebtelException webexception)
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
                    ds = new GST_EwayBillReco_DALC().GetDataEWayBill(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, PartyId, PremiseStCode,RecordType,FromDate,ToDate, ref webexception);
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
        /// Fetches the data for one id through GST_EwayBillReco_DALC.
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
        /// Reads invoice numbers through GST_EwayBillCon_DALC, which is a different DALC class from
        /// the one Insert and Update use.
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
        /// Deletes by an invoice id given as a string. Returns the DALC's bool, or false after a
        /// logged exception or a socket failure that is not retried.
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
        /// Writes an e-way bill number and date, both strings passed as they are, for the row with
        /// this id. There is no loop and no socket dialog: any exception, socket failures included,
        /// is logged and false is returned.
        /// </summary>
        public bool UpdateEwayBiilNoAndDate(long AssesseeId, long PremiseId, int Fyear, int MonthId,string EwayBillNo, string EwayBillDate, long id, out WebtelException.WebtelException webexception)
        {
            bool res = false;
            webexception = Utility.ConstVariables.WebtelException;
            try
            {
                bool check = ResetPool(remoteClient, bll_UtilFunction.ClientDBName);
                res = new GST_EwayBillCon_DALC().UpdateEwayBiilNoAndDate(remoteClient, AssesseeId, PremiseId, Fyear,MonthId, EwayBillNo, EwayBillDate,id, ref webexception);
                ToggleConnections(remoteClient);
            }
            catch (Exception ex)
            {
                DialogResult dr = Utility.UtilFunctions.LogException(this, ex, "Exception in addResidence");
            }
            return res;
        }
        /// <summary>
        /// Saves the portal user name and password for a premise in a single attempt. As in
        /// UpdateEwayBiilNoAndDate, every exception is only logged and the result is false.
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
        /// Reads consolidation master rows for a month through GST_EwayBillCon_DALC. Unlike the
        /// other reads, it sends unexpected exceptions to LogException.
        /// </summary>
        public DataSet Getgst_ewaybillconsmaster(long AssesseeId, long PremiseId, int Fyear, int MonthId,  out WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = Utility.ConstVariables.WebtelException;
            do
            {
                try
                {
                    bool check = ResetPool(remoteClient, bll_UtilFunction.ClientDBName);
                    ds = new GST_EwayBillCon_DALC().Getgst_ewaybillconsmaster(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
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
                    DialogResult dr = Utility.UtilFunctions.LogException(this, ex, "Exception in Searching Details");
                    dg_error = DialogResult.None;

                }
            } while (dg_error == DialogResult.Retry);
            return ds;
        }
    }
}
