/*
 * Keeps a list of debit/credit purchase note records built on the client and forwards it, or query
 * arguments, to cls_GST_DbCrPurchaseRegister through base.remoteClient. Records are built in
 * steps: fill DataGST_DbCrPurchaseMaster and DataGST_DbCrPurchaseDetails, attach them to the
 * current EntityPChild, then close that record into lstLines before calling Insert or Update.
 * Insert and Update serialize the list to bytes. Each remote method wraps its call in one loop:
 * connection failures prompt the user and rerun on Retry, while other failures are reported
 * through ExceptionOccoured and stop.
 */
namespace GSTBLL
{
    using GSTDALC;
    using GSTEntity;
    using GSTUtility;
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Net.Sockets;
    using System.Windows.Forms;
    using BrasatiaException;

    public partial class GST_DbCrPurchaseRegister_BLL : bll_UtilFunction
    {
        private BrasatiaException exc;
        /// <summary>
        /// Holds closed records until Insert or Update sends them. Nothing in this class removes
        /// entries, so one instance keeps adding to the same list across sends.
        /// </summary>
        private List<EntityPChild> lstLines;
        /// <summary>
        /// Kept between calls; a general error sets it to Abort, so a Retry left over from an
        /// earlier failure does not make that error loop again.
        /// </summary>
        private DialogResult myresult;
        /// <summary>
        /// Current record under construction. Its parent is set once per record and its children
        /// grow with each details call.
        /// </summary>
        private EntityPChild objParRow;
        /// <summary>
        /// Caller-filled detail line. It is swapped for a new object once added, which keeps the
        /// added line apart from later edits.
        /// </summary>
        public GST_DbCrPurchaseDetails DataGST_DbCrPurchaseDetails;
        /// <summary>
        /// Caller-filled header. It is attached as the parent of objParRow and then swapped for a
        /// new object.
        /// </summary>
        public GST_DbCrPurchaseMaster DataGST_DbCrPurchaseMaster;

        /// <summary>
        /// All working objects exist from the start, so the first Add call never meets a null
        /// field.
        /// </summary>
        public GST_DbCrPurchaseRegister_BLL()
        {
            this.lstLines = new List<EntityPChild>();
            this.objParRow = new EntityPChild();
            this.DataGST_DbCrPurchaseMaster = new GST_DbCrPurchaseMaster();
            this.DataGST_DbCrPurchaseDetails = new GST_DbCrPurchaseDetails();
        }

        /// <summary>
        /// Moves the record into the list and starts a new one. Example: master, two details, then
        /// this call leaves lstLines with one record holding two children, and objParRow empty
        /// again.
        /// </summary>
        public void AddDebitCreditNoteRegisterRecord()
        {
            this.lstLines.Add(this.objParRow);
            this.objParRow = new EntityPChild();
        }

        /// <summary>
        /// Adds to the children of the current record only; the detail line reaches lstLines when
        /// the record is closed.
        /// </summary>
        public void AddGST_DebitCreditNoteDetails()
        {
            this.objParRow.ChildItem.Add(this.DataGST_DbCrPurchaseDetails);
            this.DataGST_DbCrPurchaseDetails = new GST_DbCrPurchaseDetails();
        }

        /// <summary>
        /// Replaces any parent set earlier on the same record, so only the last master per record
        /// is kept.
        /// </summary>
        public void AddGST_DebitCreditNoteRegisterMaster()
        {
            this.objParRow.ParentItem = this.DataGST_DbCrPurchaseMaster;
            this.DataGST_DbCrPurchaseMaster = new GST_DbCrPurchaseMaster();
        }

        /// <summary>
        /// Passes no record or key from this method, only the remote client and the holder. Returns
        /// false unless the data call returns on some pass.
        /// </summary>
        public bool DeleteCreditDebitNoteRegister(out BrasatiaException webexception)
        {
            bool flag = false;
            // The out holder is always a new object here; the data call may fill or replace it
            // through ref.
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    // Repeated on every pass, before each data call.
                    EnCrypt.ConnetionStringEncrypt(bll_UtilFunction.ClientDBName);
                    flag = cls_GST_DbCrPurchaseRegister.DeleteCreditDebitNoteRegister(base.remoteClient, ref webexception);
                    // A throw here comes after flag is set, so a later exit still returns the data
                    // call's value.
                    Client.CloseConnection(base.remoteClient);
                }
                catch (SocketException)
                {
                    // Example: the first pass throws SocketException and the user picks Retry. The
                    // connection is closed, the while test passes, and the call runs again; if
                    // that pass succeeds, break exits with myresult still Retry.
                    this.myresult = base.ExceptionConnectingServer();
                    if (this.myresult == DialogResult.Ignore)
                    {
                        // Ignore exits like Abort but skips CloseTransactionAndConnection.
                        this.myresult = DialogResult.Abort;
                    }
                    else
                    {
                        base.CloseTransactionAndConnection(this);
                    }
                    continue;
                }
                catch (Exception exception)
                {
                    DialogResult result = base.ExceptionOccoured(this, exception, "Function name: DeleteCreditDebitNoteRegister | Row no : 186");
                    // A general error always ends the loop: Abort fails the while test whatever
                    // the earlier prompt left in myresult. The choice returned by
                    // ExceptionOccoured is not used.
                    this.myresult = DialogResult.Abort;
                    continue;
                }
                // Needed because myresult can still be Retry after a successful pass; the break
                // stops the loop from running the call again.
                break;
            }
            while (this.myresult == DialogResult.Retry);
            return flag;
        }

        /// <summary>
        /// The holder passed by ref is replaced with a new one before the call, so the caller sees
        /// only what this call produced.
        /// </summary>
        public bool GetCFSData(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException webexception)
        {
            bool flag = false;
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    EnCrypt.ConnetionStringEncrypt(bll_UtilFunction.ClientDBName);
                    flag = cls_GST_DbCrPurchaseRegister.GetCFSData(base.remoteClient, AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
                    Client.CloseConnection(base.remoteClient);
                }
                catch (SocketException)
                {
                    this.myresult = base.ExceptionConnectingServer();
                    if (this.myresult == DialogResult.Ignore)
                    {
                        this.myresult = DialogResult.Abort;
                    }
                    else
                    {
                        base.CloseTransactionAndConnection(this);
                    }
                    continue;
                }
                catch (Exception exception)
                {
                    DialogResult result = base.ExceptionOccoured(this, exception, "Function name: GetCFSData | Row no : 447");
                    this.myresult = DialogResult.Abort;
                    continue;
                }
                break;
            }
            while (this.myresult == DialogResult.Retry);
            return flag;
        }

        /// <summary>
        /// Forwards double ids with formType and IsISD as given. It returns the empty DataSet made
        /// on entry when no pass reaches the assignment below.
        /// </summary>
        public DataSet GetGSTR2ADbCrList(double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref BrasatiaException webexception)
        {
            // An empty DataSet rather than null, so a caller gets a DataSet even after an
            // abandoned call.
            DataSet set = new DataSet();
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    EnCrypt.ConnetionStringEncrypt(bll_UtilFunction.ClientDBName);
                    set = cls_GST_DbCrPurchaseRegister.GetGSTR2ADbCrList(base.remoteClient, AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, ref webexception);
                    Client.CloseConnection(base.remoteClient);
                }
                catch (SocketException)
                {
                    this.myresult = base.ExceptionConnectingServer();
                    if (this.myresult == DialogResult.Ignore)
                    {
                        this.myresult = DialogResult.Abort;
                    }
                    else
                    {
                        base.CloseTransactionAndConnection(this);
                    }
                    continue;
                }
                catch (Exception exception)
                {
                    DialogResult result = base.ExceptionOccoured(this, exception, "Function name: GetGSTR2ADbCrList | Row no : 403");
                    this.myresult = DialogResult.Abort;
                    continue;
                }
                break;
            }
            while (this.myresult == DialogResult.Retry);
            return set;
        }

        /// <summary>
        /// Same retry behaviour as the list query, without formType.
        /// </summary>
        public DataSet GetGSTR2ADbCrListForApproval(double AssesseeId, double PremiseId, int Fyear, int Monthid, int IsISD, ref BrasatiaException webexception)
        {
            DataSet set = new DataSet();
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    EnCrypt.ConnetionStringEncrypt(bll_UtilFunction.ClientDBName);
                    set = cls_GST_DbCrPurchaseRegister.GetGSTR2ADbCrListForApproval(base.remoteClient, AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref webexception);
                    Client.CloseConnection(base.remoteClient);
                }
                catch (SocketException)
                {
                    this.myresult = base.ExceptionConnectingServer();
                    if (this.myresult == DialogResult.Ignore)
                    {
                        this.myresult = DialogResult.Abort;
                    }
                    else
                    {
                        base.CloseTransactionAndConnection(this);
                    }
                    continue;
                }
                catch (Exception exception)
                {
                    DialogResult result = base.ExceptionOccoured(this, exception, "Function name: GetGSTR2ADbCrListForApproval | Row no : 377");
                    this.myresult = DialogResult.Abort;
                    continue;
                }
                break;
            }
            while (this.myresult == DialogResult.Retry);
            return set;
        }

        /// <summary>
        /// Long ids with formType and IsISD; a retry resends the same values.
        /// </summary>
        public DataSet GetGSTR2ASettledNotes(long AssesseeId, long PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref BrasatiaException webexception)
        {
            DataSet set = new DataSet();
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    EnCrypt.ConnetionStringEncrypt(bll_UtilFunction.ClientDBName);
                    set = cls_GST_DbCrPurchaseRegister.GetGSTR2ASettledNotes(base.remoteClient, AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, ref webexception);
                    Client.CloseConnection(base.remoteClient);
                }
                catch (SocketException)
                {
                    this.myresult = base.ExceptionConnectingServer();
                    if (this.myresult == DialogResult.Ignore)
                    {
                        this.myresult = DialogResult.Abort;
                    }
                    else
                    {
                        base.CloseTransactionAndConnection(this);
                    }
                    continue;
                }
                catch (Exception exception)
                {
                    DialogResult result = base.ExceptionOccoured(this, exception, "Function name: GetGSTR2ASettledNotes | Row no : 426");
                    this.myresult = DialogResult.Abort;
                    continue;
                }
                break;
            }
            while (this.myresult == DialogResult.Retry);
            return set;
        }

        /// <summary>
        /// Single invoice id lookup. After a failure the caller receives the initial empty DataSet.
        /// </summary>
        public DataSet GetPurchageDrCrData(long InvoiceId, ref BrasatiaException webexception)
        {
            DataSet set = new DataSet();
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    EnCrypt.ConnetionStringEncrypt(bll_UtilFunction.ClientDBName);
                    set = cls_GST_DbCrPurchaseRegister.GetPurchageDrCrData(base.remoteClient, InvoiceId, ref webexception);
                    Client.CloseConnection(base.remoteClient);
                }
                catch (SocketException)
                {
                    this.myresult = base.ExceptionConnectingServer();
                    if (this.myresult == DialogResult.Ignore)
                    {
                        this.myresult = DialogResult.Abort;
                    }
                    else
                    {
                        base.CloseTransactionAndConnection(this);
                    }
                    continue;
                }
                catch (Exception exception)
                {
                    DialogResult result = base.ExceptionOccoured(this, exception, "Function name: GetPurchageDrCrData | Row no : 364");
                    this.myresult = DialogResult.Abort;
                    continue;
                }
                break;
            }
            while (this.myresult == DialogResult.Retry);
            return set;
        }

        /// <summary>
        /// Serializes all of lstLines and sends it in one insert call. Because serialization is
        /// inside the try, a failure there is reported once and ends the loop before any data call.
        /// </summary>
        public bool InsertDbCrPurchaseRegister(out BrasatiaException webexception)
        {
            bool flag = false;
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    // Only records already closed into lstLines are included; the one in objParRow
                    // is left out until AddDebitCreditNoteRegisterRecord runs.
                    byte[] pastedData = cls_util.GetPastedData(this.lstLines);
                    EnCrypt.ConnetionStringEncrypt(bll_UtilFunction.ClientDBName);
                    flag = cls_GST_DbCrPurchaseRegister.InsertDbCrPurchaseRegister(base.remoteClient, pastedData, ref webexception);
                    Client.CloseConnection(base.remoteClient);
                }
                catch (SocketException)
                {
                    this.myresult = base.ExceptionConnectingServer();
                    if (this.myresult == DialogResult.Ignore)
                    {
                        this.myresult = DialogResult.Abort;
                    }
                    else
                    {
                        base.CloseTransactionAndConnection(this);
                    }
                    continue;
                }
                catch (Exception exception)
                {
                    DialogResult result = base.ExceptionOccoured(this, exception, "Function name: InsertDbCrPurchaseRegister | Row no : 176");
                    this.myresult = DialogResult.Abort;
                    continue;
                }
                break;
            }
            while (this.myresult == DialogResult.Retry);
            // False after Ignore, Abort or a general error; otherwise the data call's result.
            return flag;
        }

        /// <summary>
        /// Sends the same payload shape as Insert through the update call. Records are built and
        /// closed the same way.
        /// </summary>
        public bool UpdateDbCrPurchaseRegister(out BrasatiaException webexception)
        {
            bool flag = false;
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    // Recomputed on each retry from the list's current contents.
                    byte[] pastedData = cls_util.GetPastedData(this.lstLines);
                    EnCrypt.ConnetionStringEncrypt(bll_UtilFunction.ClientDBName);
                    flag = cls_GST_DbCrPurchaseRegister.UpdateDbCrPurchaseRegister(base.remoteClient, pastedData, ref webexception);
                    Client.CloseConnection(base.remoteClient);
                }
                catch (SocketException)
                {
                    this.myresult = base.ExceptionConnectingServer();
                    if (this.myresult == DialogResult.Ignore)
                    {
                        this.myresult = DialogResult.Abort;
                    }
                    else
                    {
                        base.CloseTransactionAndConnection(this);
                    }
                    continue;
                }
                catch (Exception exception)
                {
                    DialogResult result = base.ExceptionOccoured(this, exception, "Function name: UpdateDbCrPurchaseRegister | Row no : 376");
                    this.myresult = DialogResult.Abort;
                    continue;
                }
                break;
            }
            while (this.myresult == DialogResult.Retry);
            // The data call's result, or false if every pass ended in a catch.
            return flag;
        }
    }
}
