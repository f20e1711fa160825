/*
 * Collects purchase debit and credit note records into a list and sends it to the remote client,
 * serialized to bytes, for insert or update. It also reads note lists, summaries and single notes
 * back as DataSets. A caller fills a public entity field and calls the matching Add method, which
 * attaches a master as the parent or a detail as a child of the record in progress.
 * AddDebitCreditNoteRegisterRecord then queues that record and starts a new one, and Insert and
 * the two update methods send the whole queue. Every remote call uses the same loop: connect,
 * call, close, and on a socket error ask the user whether to retry.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;
using GSTUtility;
using BrasatiaException;
using System.Data;
using Services;

namespace GSTBLL
{
    public partial class GSTR2_DebitCreditNoteRegister_BLL : bll_UtilFunction
    {      
        /// <summary>
        /// Master entity being filled. AddGST_DebitCreditNoteRegisterMaster attaches it to the
        /// record in progress and replaces it with a new one from RegisterFactory.
        /// </summary>
        public GST2_DbCrPurchaseRegister DataGST2_DbCrPurchaseMaster;
        /// <summary>
        /// Detail entity being filled. Each call to AddGST_DebitCreditNoteDetails attaches it as a
        /// child of the record in progress, so a record gets several details by filling and adding
        /// this field repeatedly.
        /// </summary>
        public GST2_DbCrPurchaseDetails DataGST2_DbCrPurchaseDetails;
        /// <summary>
        /// The _dup, R2A (GST_ prefixed) and _Dump entities below follow the same fill-then-add
        /// cycle, each through its own Add method and factory.
        /// </summary>
        public GST2_DbCrPurchaseRegister_dup DataGST2_DbCrPurchaseRegister_dup;
        public GST2_DbCrPurchaseDetails_dup DataGST2_DbCrPurchaseDetails_dup;
        public GST_DbCrPurchaseMaster Data_GST_DbCrPurchaseMaster;
        public GST_DbCrPurchaseDetails Data_GST_DbCrPurchaseDetails;
        public GST_2DbCrPurchaseRegister_Dump Data_GST_2DbCrPurchaseRegister_Dump;
        public GST_2DbCrPurchaseDetails_Dump Data_GST_2DbCrPurchaseDetails_Dump;
        /// <summary>
        /// Every method here that reports errors takes a parameter with this name, which hides the
        /// field, so the methods in this class never assign it.
        /// </summary>
        private BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Retry state shared by all the loops in this object. Every catch block assigns it before
        /// continue and every success path breaks, so a value left by an earlier call never decides
        /// whether a later loop repeats.
        /// </summary>
        private DialogResult result;

        /// <summary>
        /// Queue of finished records that Insert and both update methods serialize in full. Nothing
        /// here removes entries, so records stay queued after a send and go out again with the next
        /// send on this instance.
        /// </summary>
        private List<EntityPChild> lstEPC;
        /// <summary>
        /// Record in progress that the master and detail Add methods attach to, until
        /// AddDebitCreditNoteRegisterRecord queues it and swaps in a new one.
        /// </summary>
        private EntityPChild objEPC;
        public GSTR2_DebitCreditNoteRegister_BLL()
            : base()
        {
            // All fields are created here, so the first Add call already has an entity and a
            // record to attach to, and a send with nothing added serializes an empty list.
            lstEPC = new List<EntityPChild>();
            objEPC = new EntityPChild();
            DataGST2_DbCrPurchaseMaster = new GST2_DbCrPurchaseRegister();
            DataGST2_DbCrPurchaseDetails = new GST2_DbCrPurchaseDetails();
            DataGST2_DbCrPurchaseRegister_dup = new GST2_DbCrPurchaseRegister_dup();
            DataGST2_DbCrPurchaseDetails_dup = new GST2_DbCrPurchaseDetails_dup();
            Data_GST_2DbCrPurchaseRegister_Dump = new GST_2DbCrPurchaseRegister_Dump();
            Data_GST_2DbCrPurchaseDetails_Dump = new GST_2DbCrPurchaseDetails_Dump();
            Data_GST_DbCrPurchaseMaster = new GST_DbCrPurchaseMaster();
            Data_GST_DbCrPurchaseDetails = new GST_DbCrPurchaseDetails();
        }
        public void AddGST_DebitCreditNoteRegisterMaster()
        {
            // Attach the filled master to the record in progress, then swap in a fresh master from
            // the factory. The next record is then filled into a separate instance rather than the
            // one just handed over.
            EntityMapper.AddObjToParent(objEPC, DataGST2_DbCrPurchaseMaster);
            DataGST2_DbCrPurchaseMaster = RegisterFactory.GetDataMaster();
        }
        public void AddGST_DebitCreditNoteDetails()
        {
            // GetEC returns the child collection of the record in progress. Details must be added
            // before AddDebitCreditNoteRegisterRecord, because after that call objEPC is a new
            // record and further details land on it instead.
            ChildEntityAdder.AddObjToChild(EntityIdResolver.GetEC(objEPC), DataGST2_DbCrPurchaseDetails);
            this.DataGST2_DbCrPurchaseDetails = DetailsFactory.GetDataDetails();
        }
        public void AddDebitCreditNoteRegisterRecord()
        {
            // Queue the finished record and start another from EmptyEntityRowFactory. Example: one
            // master add, two detail adds, then this call give one list entry carrying both
            // details; calling it again at once queues the fresh record as a second entry.
            ListAppender.AddObjToList(lstEPC, objEPC);
            objEPC = EmptyEntityRowFactory.GetNewEntityPChild();
        }
        public void AddGST_DebitCreditNoteRegister_dup()
        {
            // Same attach-then-replace cycle as AddGST_DebitCreditNoteRegisterMaster, using the
            // _dup master and RegisterDupFactory. It targets the same objEPC as the regular
            // master.
            EntityMapper.AddObjToParent(objEPC, DataGST2_DbCrPurchaseRegister_dup);
            DataGST2_DbCrPurchaseRegister_dup = RegisterDupFactory.GetDataMaster_DUP();
        }
        public void AddGST_DebitCreditNoteDetails_dup()
        {
            // Adds the _dup detail to the same child collection that regular details go to, then
            // replaces it from DetailsDupFactory.
            ChildEntityAdder.AddObjToChild(EntityIdResolver.GetEC(objEPC), DataGST2_DbCrPurchaseDetails_dup);
            this.DataGST2_DbCrPurchaseDetails_dup = DetailsDupFactory.GetDataDetails_DUP();
        }
        public void AddGST2A_DrCrNoteDetails()
        {
            // R2A detail counterpart: it is attached to the children of the record in progress and
            // replaced by a new object from GstDetailsFactory.
            ChildEntityAdder.AddObjToChild(EntityIdResolver.GetEC(objEPC), Data_GST_DbCrPurchaseDetails);
            Data_GST_DbCrPurchaseDetails = GstDetailsFactory.GetDataR2ADetails();
        }
        public void AddGST2ADrCrNoteMaster()
        {
            // R2A master counterpart of the register master method; the replacement comes from
            // GstMasterFactory.
            EntityMapper.AddObjToParent(objEPC, Data_GST_DbCrPurchaseMaster);
            Data_GST_DbCrPurchaseMaster = GstMasterFactory.GetDataR2AMaster();
        }
        public void AddGST2_DrCrNoteDetailsDump()
        {
            // Dump detail counterpart; after it is attached to the current children it is replaced
            // from GstDetailsDumpFactory.
            ChildEntityAdder.AddObjToChild(EntityIdResolver.GetEC(objEPC), Data_GST_2DbCrPurchaseDetails_Dump);
            Data_GST_2DbCrPurchaseDetails_Dump = GstDetailsDumpFactory.GetDataR2ADetailsDump();
        }
        public void AddGST2ADrCrNoteMasterDump()
        {
            // Dump master counterpart; after it is attached as parent it is replaced from
            // GstRegisterDumpFactory.
            EntityMapper.AddObjToParent(objEPC, Data_GST_2DbCrPurchaseRegister_Dump);
            Data_GST_2DbCrPurchaseRegister_Dump = GstRegisterDumpFactory.GetDataR2AMasterDump();
        }
        /// <summary>
        /// Sends every queued record in one call and returns the saver's result. The local bool
        /// named result hides the DialogResult field, which is why the loop uses this.result. If no
        /// attempt completes, the method returns false.
        /// </summary>
        public bool Insert(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    // Serializing inside the try means a serialization failure goes to the general
                    // catch, and each retry serializes lstEPC again as it stands at that attempt.
                    Byte[] dataToCompress = EntityListSerializer.SerializeEntityListDS(lstEPC);
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    // The same webexception object goes to RegisterSaver by ref, so whatever the
                    // saver sets on it reaches the caller through this method's out parameter.
                    result = RegisterSaver.Insert(remoteClient, dataToCompress, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    // Retry sets OK, so the while condition runs the whole attempt again,
                    // reconnecting first. Any other answer shows the restart message, and the loop
                    // repeats only if that answer is OK.
                    this.result = RetryPromptService.ShowErrorInsert(this);
                    if (this.result == DialogResult.Retry)
                    {
                        this.result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // A non-network error sets the field to None, so any such error ends the loop,
                    // even if an earlier retry in this object had set OK.
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, CommonOperation.TasksToBeDone());
                    this.result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (this.result == DialogResult.OK);
            return result;
        }
        /// <summary>
        /// Reads from InvoiceDataQuery with no filter arguments. The ref parameter is overwritten
        /// before use, so any value the caller passes in is ignored.
        /// </summary>
        public DataSet GetData(ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dts = EmptyDataSetFactory.getNewDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    dts = InvoiceDataQuery.GetData(remoteClient, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    result = RetryPromptService.ShowErrorInsert(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // The caption comes from CommonOperation.TasksToBeDone(). Setting None makes
                    // the while condition false, so the DataSet made before the loop is returned.
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, CommonOperation.TasksToBeDone());
                    result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (result == DialogResult.OK);
            return dts;
        }
        /// <summary>
        /// Returns the queue itself, not a copy, so any change a caller makes to it changes what
        /// the next Insert or update sends.
        /// </summary>
        public List<EntityPChild> getDbCrListR2A()
        {
            return lstEPC;
        }
        /// <summary>
        /// Reads one note by id through DebitCreditNoteReader. Non-network errors show the fixed
        /// caption "Purchase Debit Notes" rather than the TasksToBeDone caption.
        /// </summary>
        public DataSet GetDrCrData(long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dts = EmptyDataSetFactory.getNewDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    dts = DebitCreditNoteReader.GetDebitCreditInvoiceDataById(remoteClient, InvoiceId, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    result = RetryPromptService.ShowErrorInsert(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, "Purchase Debit Notes");
                    result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (result == DialogResult.OK);
            return dts;
        }

        /// <summary>
        /// Passes the id and the Type string unchanged to PurchaseDebitCreditNoteReader; neither
        /// value is checked here. The ref webexception is replaced before the call.
        /// </summary>
        public DataSet GetPurchaseDebitCreditDataByID(long InvoiceId, string Type, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dts = EmptyDataSetFactory.getNewDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    dts = PurchaseDebitCreditNoteReader.GetPurchaseDebitCreditNoteDataById(remoteClient, InvoiceId, Type, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    result = RetryPromptService.ShowErrorInsert(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, CommonOperation.TasksToBeDone());
                    result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (result == DialogResult.OK);
            return dts;
        }
        /// <summary>
        /// Sends the whole queued list to DebitCreditNoteUpdater instead of the saver. Like Insert,
        /// it returns false when no attempt completes, and the local bool hides the field of the
        /// same name.
        /// </summary>
        public bool UpdateGST2DrCrRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    // Each attempt serializes the list again, so the bytes sent reflect lstEPC at
                    // the time of that attempt, including records added before a retry.
                    Byte[] dataToCompress = EntityListSerializer.SerializeEntityListDS(lstEPC);
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    result = DebitCreditNoteUpdater.UpdateGST2PurchaseDrCrRegister(remoteClient, dataToCompress, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    this.result = RetryPromptService.ShowErrorInsert(this);
                    if (this.result == DialogResult.Retry)
                    {
                        this.result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // Non-network errors here use the fixed caption "Purchase Debit/Credit Notes",
                    // and None ends the loop with result still false.
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, "Purchase Debit/Credit Notes");
                    this.result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (this.result == DialogResult.OK);
            return result;
        }
        /// <summary>
        /// Sends the same serialized list to the same updater method as UpdateGST2DrCrRegister,
        /// with the same caption and retry handling, so both methods give the same outcome for the
        /// same queued state.
        /// </summary>
        public bool UpdateGSTDrCrRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    Byte[] dataToCompress = EntityListSerializer.SerializeEntityListDS(lstEPC);
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    result = DebitCreditNoteUpdater.UpdateGST2PurchaseDrCrRegister(remoteClient, dataToCompress, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    this.result = RetryPromptService.ShowErrorInsert(this);
                    if (this.result == DialogResult.Retry)
                    {
                        this.result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, "Purchase Debit/Credit Notes");
                    this.result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (this.result == DialogResult.OK);
            return result;
        }
        /// <summary>
        /// Fetches the note list for one assessee, premise, year and month through
        /// DebitCreditListReader. The ids arrive as double and are passed on unchanged.
        /// </summary>
        public DataSet GetDrCrList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dts = EmptyDataSetFactory.getNewDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    dts = DebitCreditListReader.GetDebitCreditListData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    // Example: a socket error, then Retry, then success runs
                    // GetDebitCreditListData twice and returns the DataSet from the second call.
                    result = RetryPromptService.ShowErrorInsert(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, CommonOperation.TasksToBeDone());
                    result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (result == DialogResult.OK);
            return dts;
        }
        /// <summary>
        /// Yearly form of GetDrCrList: it takes the same assessee, premise and year filters but no
        /// month, and reads through YearlyDebitCreditListReader.
        /// </summary>
        public DataSet GetDrCrListYearly(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dts = EmptyDataSetFactory.getNewDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    dts = YearlyDebitCreditListReader.GetDebitCreditListDataYearly(remoteClient, AssesseeId, PremiseId, Fyear, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    result = RetryPromptService.ShowErrorInsert(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, CommonOperation.TasksToBeDone());
                    result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (result == DialogResult.OK);
            return dts;
        }

        /// <summary>
        /// Takes the same four filters as GetDrCrList but sends them to
        /// DebitCreditCompareListReader.
        /// </summary>
        public DataSet GetDrCrListForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dts = EmptyDataSetFactory.getNewDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    dts = DebitCreditCompareListReader.GetDebitCreditListForCompare(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    result = RetryPromptService.ShowErrorInsert(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, CommonOperation.TasksToBeDone());
                    result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (result == DialogResult.OK);
            return dts;
        }
        /// <summary>
        /// Reads _dup invoice data for the monthly filter. Here webexception is an out parameter,
        /// so callers need not initialise it, and errors show the fixed caption "Purchase Debit
        /// Notes".
        /// </summary>
        public DataSet GetDrCrData_dup(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet dts = EmptyDataSetFactory.getNewDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    dts = DebitCreditInvoiceDataReader.GetDebitCreditInvoiceData_dup(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    result = RetryPromptService.ShowErrorInsert(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, "Purchase Debit Notes");
                    result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (result == DialogResult.OK);
            return dts;
        }
        /// <summary>
        /// Deletes one note by id and returns the deleter's result. When no attempt completes it
        /// returns false, which a caller cannot tell apart from a delete that reported false.
        /// </summary>
        public bool DeleteNoteById(long NoteId, out BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    result = DebitCreditNoteDeleter.DeleteDebitCreditInvoiceDataById(remoteClient, NoteId, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    this.result = RetryPromptService.ShowErrorInsert(this);
                    if (this.result == DialogResult.Retry)
                    {
                        this.result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, CommonOperation.TasksToBeDone());
                    this.result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (this.result == DialogResult.OK);
            return result;
        }
        /// <summary>
        /// Passes every value, NoteId included, to NoteExistenceChecker and returns its answer.
        /// When the check never completes it returns false, the same value as no match.
        /// </summary>
        public bool IfNoteExist(long NoteId, string NoteNo, double PartyId, double AssesseeId, double PremiseId, string NoteType, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    result = NoteExistenceChecker.IfNoteExist(remoteClient, NoteId, NoteNo, PartyId, AssesseeId, PremiseId, NoteType, Fyear, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    this.result = RetryPromptService.ShowErrorInsert(this);
                    if (this.result == DialogResult.Retry)
                    {
                        this.result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, CommonOperation.TasksToBeDone());
                    this.result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (this.result == DialogResult.OK);
            return result;
        }

        /// <summary>
        /// Passes the four filters to CurrentMonthQuery. After a failed attempt the returned
        /// DataSet is the one created before the loop.
        /// </summary>
        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dts = EmptyDataSetFactory.getNewDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    dts = CurrentMonthQuery.BLL_GetCurrentMonthData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    result = RetryPromptService.ShowErrorInsert(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, CommonOperation.TasksToBeDone());
                    result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (result == DialogResult.OK);
            return dts;
        }
        /// <summary>
        /// Takes assessee and premise ids as long, unlike the double ids of the list methods, and
        /// passes them to SettledNotesQuery unchanged.
        /// </summary>
        public DataSet GetGSTR2SettledNotes(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dts = EmptyDataSetFactory.getNewDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    dts = SettledNotesQuery.BLL_GSTR2_GetSattlementNotes(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    result = RetryPromptService.ShowErrorInsert(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, CommonOperation.TasksToBeDone());
                    result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (result == DialogResult.OK);
            return dts;
        }

        /// <summary>
        /// Reads through CdnEligibilityQuery with the monthly filter and long ids. Here
        /// webexception is out, unlike the ref used by the list methods.
        /// </summary>
        public DataSet BLL_GetCDN_EligibilityITC(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet dts = EmptyDataSetFactory.getNewDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    dts = CdnEligibilityQuery.GetCDN_EligibilityITC(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    result = RetryPromptService.ShowErrorInsert(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, CommonOperation.TasksToBeDone());
                    result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (result == DialogResult.OK);
            return dts;
        }

        /// <summary>
        /// Summary read through CdnSummaryQuery with the same long ids, year and month as the
        /// eligibility method.
        /// </summary>
        public DataSet BLL_GSTR2_DebitCredit_Note_Summary(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet dts = EmptyDataSetFactory.getNewDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    dts = CdnSummaryQuery.BLL_GSTR2_DebitCreditNoteSummary(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    result = RetryPromptService.ShowErrorInsert(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, CommonOperation.TasksToBeDone());
                    result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (result == DialogResult.OK);
            return dts;
        }

        /// <summary>
        /// Same inputs as the summary method, sent to CdnRatewiseQuery for the rate-wise summary.
        /// </summary>
        public DataSet BLL_GSTR2_DebitCredit_Note_SummaryRatewise(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet dts = EmptyDataSetFactory.getNewDataSet();
            webexception = ExceptionFactory.GetException();
            do
            {
                try
                {
                    bool conn = DatabaseSelector.GetDBConnection(remoteClient, ClientDBName);
                    dts = CdnRatewiseQuery.BLL_GSTR2_DebitCreditNoteSummaryRatewise(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    ConnectionCloser.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException ec)
                {
                    result = RetryPromptService.ShowErrorInsert(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowErrorMessageRestartBLL(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    // Setting None ends the loop, so in this case the method returns the DataSet
                    // created before the loop.
                    DialogResult dr = ExceptionDialog.ShowErrorOccured(this, ex, CommonOperation.TasksToBeDone());
                    result = DialogResult.None;
                    continue;
                }
                // Break or Continue Statement
                // Break - If No Errors Occured During Connection
                // Continue - If Any Error Occured During Connection
            } while (result == DialogResult.OK);
            return dts;
        }
    }
}
