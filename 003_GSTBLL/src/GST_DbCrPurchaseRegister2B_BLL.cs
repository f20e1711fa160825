/*
 * Collects debit/credit purchase note records in memory and passes them, or query arguments, to
 * the cls_GST_DbCrPurchaseRegister2B data calls over base.remoteClient. A caller fills the public
 * master and details objects and moves them into the current EntityPChild with the two Add
 * methods. The caller then closes that record into lstLines, and Insert and Update serialize the
 * whole list into one byte payload. Every remote method runs the same do-while loop: a
 * SocketException asks the user through ExceptionConnectingServer and repeats the call only on
 * Retry, while any other exception is reported once and ends the loop. The prompt's answer is kept
 * in myresult, which is shared by all methods of an instance.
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

    public partial class GST_DbCrPurchaseRegister2B_BLL : bll_UtilFunction
    {
        private BrasatiaException exc;
        /// <summary>
        /// Completed records, in the order AddDebitCreditNoteRegisterRecord closed them. Insert and
        /// Update serialize the whole list each time they run, and nothing in this class clears it,
        /// so every later send from the same instance carries the earlier records too.
        /// </summary>
        private List<EntityPChild> lstLines;
        /// <summary>
        /// This is a field, so the answer from the last connection prompt stays set across calls;
        /// any other error clears it, so only a connection failure can loop again.
        /// </summary>
        private DialogResult myresult;
        /// <summary>
        /// The record being built. It takes one master through AddGST_DebitCreditNoteRegisterMaster
        /// and any number of details through AddGST_DebitCreditNoteDetails until
        /// AddDebitCreditNoteRegisterRecord moves it into lstLines.
        /// </summary>
        private EntityPChild objParRow;
        /// <summary>
        /// The caller fills this for one detail line. After it is added it is replaced with a new
        /// object, so later edits through this field reach the next line and not the one already in
        /// the record.
        /// </summary>
        public GST_DbCrPurchaseDetails2B DataGST_DbCrPurchaseDetails2B;
        /// <summary>
        /// Filled by the caller for the record header; it is replaced the same way once it is
        /// attached as the parent.
        /// </summary>
        public GST_DbCrPurchaseMaster2B DataGST_DbCrPurchaseMaster2B;

        /// <summary>
        /// Every field starts non-null, so the Add methods can be called straight after
        /// construction.
        /// </summary>
        public GST_DbCrPurchaseRegister2B_BLL()
        {
            this.lstLines = new List<EntityPChild>();
            this.objParRow = new EntityPChild();
            this.DataGST_DbCrPurchaseMaster2B = new GST_DbCrPurchaseMaster2B();
            this.DataGST_DbCrPurchaseDetails2B = new GST_DbCrPurchaseDetails2B();
        }

        /// <summary>
        /// Closes the current record: the same object goes into lstLines and a fresh one takes its
        /// place, so nothing added afterwards changes the closed record.
        /// </summary>
        public void AddDebitCreditNoteRegisterRecord()
        {
            this.lstLines.Add(this.objParRow);
            this.objParRow = new EntityPChild();
        }

        /// <summary>
        /// Appends the details object as it stands. Calling this twice without filling the field in
        /// between adds a blank line, because the field already holds a fresh instance.
        /// </summary>
        public void AddGST_DebitCreditNoteDetails()
        {
            this.objParRow.ChildItem.Add(this.DataGST_DbCrPurchaseDetails2B);
            this.DataGST_DbCrPurchaseDetails2B = new GST_DbCrPurchaseDetails2B();
        }

        /// <summary>
        /// Sets rather than appends the parent, so if it is called twice before the record is
        /// closed, only the second master stays.
        /// </summary>
        public void AddGST_DebitCreditNoteRegisterMaster()
        {
            this.objParRow.ParentItem = this.DataGST_DbCrPurchaseMaster2B;
            this.DataGST_DbCrPurchaseMaster2B = new GST_DbCrPurchaseMaster2B();
        }

        /// <summary>
        /// No key is passed from here: the data call gets only the remote client and the exception
        /// holder. It returns false if no pass completes or the user stops retrying.
        /// </summary>
        public bool DeleteCreditDebitNoteRegister(out BrasatiaException webexception)
        {
            bool flag = false;
            // A new holder is made on every call, as an out parameter must be assigned before
            // return. The data call can fill or replace it through ref.
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    // Runs at the start of every pass, so a retried attempt repeats it before the
                    // data call is made again.
                    EnCrypt.ConnetionStringEncrypt(bll_UtilFunction.ClientDBName);
                    flag = cls_GST_DbCrPurchaseRegister2B.DeleteCreditDebitNoteRegister(base.remoteClient, ref webexception);
                    // Reached only when the data call returned. If this close throws, flag already
                    // holds the returned value, and the catch blocks below decide whether to loop.
                    Client.CloseConnection(base.remoteClient);
                }
                catch (SocketException)
                {
                    // Any answer but Ignore, Retry included, falls to the else branch, so the
                    // transaction and connection are closed before the loop runs the call again.
                    this.myresult = base.ExceptionConnectingServer();
                    if (this.myresult == DialogResult.Ignore)
                    {
                        // Ignore is turned into Abort so it fails the while test; no close is made
                        // in this branch.
                        this.myresult = DialogResult.Abort;
                    }
                    else
                    {
                        base.CloseTransactionAndConnection(this);
                    }
                    // In a do-while, continue jumps to the while test. Example: the user answers
                    // Retry, the test is true and a second pass starts; an Abort answer exits and
                    // returns false.
                    continue;
                }
                catch (Exception exception)
                {
                    // The result is not used. myresult is cleared, so the loop ends even if an
                    // earlier connection failure left it at Retry.
                    DialogResult result = base.ExceptionOccoured(this, exception, "Function name: DeleteCreditDebitNoteRegister | Row no : 186");
                    this.myresult = DialogResult.None;
                    continue;
                }
                // A successful pass leaves here even when myresult is still Retry from an earlier
                // failure; without this break that stale value would run the call again.
                break;
            }
            while (this.myresult == DialogResult.Retry);
            return flag;
        }

        /// <summary>
        /// The caller's holder is replaced at the start, so anything passed in through ref is
        /// dropped. On return it holds what the data call put in it, and flag stays false unless
        /// that call returned.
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
                    flag = cls_GST_DbCrPurchaseRegister2B.GetCFSData(base.remoteClient, AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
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
                    // The returned choice is not read; as in the other methods, myresult is
                    // cleared next so this error cannot loop.
                    DialogResult result = base.ExceptionOccoured(this, exception, "Function name: GetCFSData | Row no : 433");
                    this.myresult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (this.myresult == DialogResult.Retry);
            return flag;
        }

        /// <summary>
        /// The assessee and premise ids arrive as double here, unlike the long ids of GetCFSData.
        /// They are forwarded unchanged with formType and IsISD.
        /// </summary>
        public DataSet GetGSTR2ADbCrList(double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref BrasatiaException webexception)
        {
            // Starts as an empty DataSet, so when no pass completes the caller gets this object
            // rather than null from this method itself. It is replaced only when the data call
            // returns.
            DataSet set = new DataSet();
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    EnCrypt.ConnetionStringEncrypt(bll_UtilFunction.ClientDBName);
                    set = cls_GST_DbCrPurchaseRegister2B.GetGSTR2ADbCrList(base.remoteClient, AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, ref webexception);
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
                    DialogResult result = base.ExceptionOccoured(this, exception, "Function name: GetGSTR2ADbCrList | Row no : 389");
                    this.myresult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (this.myresult == DialogResult.Retry);
            return set;
        }

        /// <summary>
        /// Same loop as GetGSTR2ADbCrList, with no formType argument. A failed or abandoned call
        /// returns the empty DataSet made on entry.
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
                    // The ids are passed as the double values received; no conversion happens in
                    // this layer.
                    set = cls_GST_DbCrPurchaseRegister2B.GetGSTR2ADbCrListForApproval(base.remoteClient, AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref webexception);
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
                    DialogResult result = base.ExceptionOccoured(this, exception, "Function name: GetGSTR2ADbCrListForApproval | Row no : 364");
                    this.myresult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (this.myresult == DialogResult.Retry);
            return set;
        }

        /// <summary>
        /// Takes long ids, with formType and IsISD passed through as given. Each retry sends the
        /// same arguments again.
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
                    set = cls_GST_DbCrPurchaseRegister2B.GetGSTR2ASettledNotes(base.remoteClient, AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, ref webexception);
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
                    DialogResult result = base.ExceptionOccoured(this, exception, "Function name: GetGSTR2ASettledNotes | Row no : 413");
                    this.myresult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (this.myresult == DialogResult.Retry);
            return set;
        }

        /// <summary>
        /// Looks up by one invoice id. On a connection failure followed by Retry, the same id is
        /// sent on the next pass.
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
                    set = cls_GST_DbCrPurchaseRegister2B.GetPurchageDrCrData(base.remoteClient, InvoiceId, ref webexception);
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
                    DialogResult result = base.ExceptionOccoured(this, exception, "Function name: GetPurchageDrCrData | Row no : 338");
                    this.myresult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (this.myresult == DialogResult.Retry);
            return set;
        }

        /// <summary>
        /// Sends every record in lstLines as one payload. Serialization sits inside the try, so it
        /// is redone on each pass, and an error it throws goes to the general catch, which ends the
        /// loop without calling the data layer.
        /// </summary>
        public bool InsertDbCrPurchaseRegister(out BrasatiaException webexception)
        {
            bool flag = false;
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    // Built from the list as it stands now, so records must be closed with
                    // AddDebitCreditNoteRegisterRecord first; a record still held in objParRow is
                    // not sent.
                    byte[] pastedData = cls_util.GetPastedData(this.lstLines);
                    EnCrypt.ConnetionStringEncrypt(bll_UtilFunction.ClientDBName);
                    // flag is the data call's result; if the user chooses Ignore or Abort after a
                    // connection failure, the method returns false.
                    flag = cls_GST_DbCrPurchaseRegister2B.InsertDbCrPurchaseRegister(base.remoteClient, pastedData, ref webexception);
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
                    this.myresult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (this.myresult == DialogResult.Retry);
            return flag;
        }

        /// <summary>
        /// Uses the same list and payload as Insert but goes through the update call, so records
        /// are built the same way. It returns false if no pass completes.
        /// </summary>
        public bool UpdateDbCrPurchaseRegister(out BrasatiaException webexception)
        {
            bool flag = false;
            webexception = new BrasatiaException();
            do
            {
                try
                {
                    // Rebuilt on every retry from the current lstLines, so edits made to closed
                    // records before the call are included.
                    byte[] pastedData = cls_util.GetPastedData(this.lstLines);
                    EnCrypt.ConnetionStringEncrypt(bll_UtilFunction.ClientDBName);
                    flag = cls_GST_DbCrPurchaseRegister2B.UpdateDbCrPurchaseRegister(base.remoteClient, pastedData, ref webexception);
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
                    DialogResult result = base.ExceptionOccoured(this, exception, "Function name: UpdateDbCrPurchaseRegister | Row no : 388");
                    this.myresult = DialogResult.None;
                    continue;
                }
                break;
            }
            while (this.myresult == DialogResult.Retry);
            return flag;
        }
    }
}
