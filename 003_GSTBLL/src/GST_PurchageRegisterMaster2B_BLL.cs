/*
 * Builds purchase register records in memory and sends them to the server. It also wraps a long
 * set of queries for invoice lists, 2A and 2B data, validation and reports around calls into
 * several DAL classes. Callers fill the public DataGST_PurchageRegisterMaster2B and
 * DataGST_ItemwisePurchageRegister2B buffers and move them into the current EntityPChild with the
 * Add methods. Finished records are queued in _PurchageRegisterHistory, which
 * InsertPurchageRegister, UpdatePurchaseRegister and DeletePurchaseRegister(long, out) serialize
 * and send. Nearly every network method follows one shape: chkcon on remoteClient with
 * ClientDBName, one DAL call, then CloseCon, inside a do/while that repeats while the shared dlg
 * field equals DialogResult.Retry. A SocketException shows the retry box, while any other
 * exception shows GSTExceptionMessageBox and ends the loop, leaving the method's default result.
 */
using System;
using System.Data;
using System.Linq;
using System.Net.Sockets;
using System.Windows.Forms;
using System.Collections;
using System.Collections.Generic;
using BrasatiaException;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    public partial class GST_PurchageRegisterMaster2B_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException BrasatiaException;
        /// <summary>
        /// Last dialog answer, shared by every retry loop in the class. Each catch block assigns it
        /// before the while test reads it, and a successful call leaves the loop by break. So a
        /// value left over from an earlier call never decides whether a new call repeats.
        /// </summary>
        private DialogResult dlg;
        /// <summary>
        /// Queue of finished records. AddItemToParent and AddPurchageRegisterRecord append to it,
        /// and the three send methods serialize it without clearing it. Calling a send method twice
        /// on the same instance therefore sends the same records a second time.
        /// </summary>
        private List<EntityPChild> _PurchageRegisterHistory = new List<EntityPChild>();
        /// <summary>
        /// Record under construction. It receives its master from AddGST_PurchageRegisterMaster or
        /// AddItemToParent and its line items from AddGST_ItemwisePurchageRegister. Once it is
        /// queued, the field is replaced with a new EntityPChild so further Add calls start the
        /// next record.
        /// </summary>
        private EntityPChild _PurchageRegisterItem = new EntityPChild();
        /// <summary>
        /// Public buffer for the master row, filled by callers before AddGST_PurchageRegisterMaster
        /// or AddItemToParent. DeletePurchaseRegister(long, out) also writes the ID and the delete
        /// flag into this buffer.
        /// </summary>
        public GST_PurchageRegisterMaster2B DataGST_PurchageRegisterMaster2B = new GST_PurchageRegisterMaster2B();
        /// <summary>
        /// Public buffer for one line item. AddGST_ItemwisePurchageRegister appends it to the
        /// current master's ItemwisePurchageRegisterList and then replaces it with a new, empty
        /// object.
        /// </summary>
        public GST_ItemwisePurchageRegister2B DataGST_ItemwisePurchageRegister2B = new GST_ItemwisePurchageRegister2B();

        /// <summary>
        /// Attaches the filled master buffer to the record under construction. It then gives the
        /// public field a new object, so the next master the caller fills starts empty and is
        /// written into a different object from the one the record now holds.
        /// </summary>
        public void AddGST_PurchageRegisterMaster()
        {
            _PurchageRegisterItem.Purchagedata2B = DataGST_PurchageRegisterMaster2B;
            DataGST_PurchageRegisterMaster2B = new GST_PurchageRegisterMaster2B();
        }

        /// <summary>
        /// Adds the line item buffer to the item list of the master the current record holds, then
        /// resets the buffer. Items land under whichever master was attached last, so
        /// AddGST_PurchageRegisterMaster is expected to run before the first item of a record.
        /// </summary>
        public void AddGST_ItemwisePurchageRegister()
        {
            _PurchageRegisterItem.Purchagedata2B.ItemwisePurchageRegisterList.Add(DataGST_ItemwisePurchageRegister2B);
            DataGST_ItemwisePurchageRegister2B = new GST_ItemwisePurchageRegister2B();
        }

        /// <summary>
        /// Finishes a record in one step: it attaches the current master buffer, resets the line
        /// item buffer, queues the record and starts a new one. Unlike
        /// AddGST_PurchageRegisterMaster it does not replace DataGST_PurchageRegisterMaster2B. A
        /// line item still sitting in its buffer is dropped rather than added to the list.
        /// </summary>
        public void AddItemToParent()
        {
            _PurchageRegisterItem.Purchagedata2B = DataGST_PurchageRegisterMaster2B;
            DataGST_ItemwisePurchageRegister2B = new GST_ItemwisePurchageRegister2B();
            _PurchageRegisterHistory.Add(_PurchageRegisterItem);
            _PurchageRegisterItem = new EntityPChild();
        }

        /// <summary>
        /// Queues the current record exactly as the earlier Add calls built it, without touching
        /// either public buffer. It then starts a new EntityPChild so later Add calls go to the
        /// next record.
        /// </summary>
        public void AddPurchageRegisterRecord()
        {
            _PurchageRegisterHistory.Add(_PurchageRegisterItem);
            _PurchageRegisterItem = new EntityPChild();
        }

        /// <summary>
        /// Sends every queued purchase register record to the server. Each queued EntityPChild goes
        /// in order, and the queue itself is not cleared here. Returns the status from the DAL. In
        /// batched mode that is the status of the last batch sent, and sending stops at a failed batch.
        /// </summary>
        public bool InsertPurchageRegister(out BrasatiaException.BrasatiaException webexception)
        {
            // Stays false when no DAL call completes. In the batched branch an empty queue
            // therefore returns false: with Count 0 the loop runs only for i = 0, finds 0 - 0 <= 0
            // and breaks before anything is sent.
            bool status = false;
            webexception = new BrasatiaException.BrasatiaException();
            // offset is kept outside the retry loop so a retry resumes after the batches already sent.
            int offset = 0;
            do
            {
                try
                {
                    // lIsOutlet on remoteClient chooses between two modes. One sends the queue in
                    // slices of takeCounter records, one DAL call per slice; the other sends the
                    // whole queue in a single call.
                    if (lIsOutlet(this.remoteClient))
                    {
                        int skipCounter = 0;
                        // Slice size. With 250 queued records the loop sends slices of 100, 100
                        // and 50, and offset ends at 250.
                        int takeCounter = 100;
                        byte[] result = null;

                        // Connection setup runs once per attempt, before the first slice, and
                        // CloseCon runs once after the loop. All slices of one attempt go over the
                        // same remoteClient session.
                        bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);

                        // The start index is offset divided by 100, rounded up. After one good
                        // slice of 100 and a socket error, the retry starts at i = (100 + 99) /
                        // 100 = 1. The bound Count / 100 + 1 allows one extra pass for a partial
                        // last slice. When Count is an exact multiple of 100, that pass finds
                        // nothing left and breaks.
                        for (int i = (offset + takeCounter - 1) / takeCounter; i < (_PurchageRegisterHistory.Count / takeCounter) + 1; i++)
                        {
                            // Count minus i * takeCounter is the number of records not yet sent.
                            // If it is more than a full slice, this slice takes exactly
                            // takeCounter records.
                            if ((_PurchageRegisterHistory.Count - (i * takeCounter)) > takeCounter)
                            {
                                // skipCounter holds how many records this slice takes. The
                                // position where the slice starts comes from offset, not from this
                                // variable.
                                skipCounter = takeCounter;
                            }
                            else
                            {
                                // Nothing left happens only when Count is a multiple of 100, for
                                // example at i = 2 with 200 records. It also happens at i = 0 with
                                // an empty queue.
                                if ((_PurchageRegisterHistory.Count - (i * takeCounter) <= 0))
                                {
                                    break;
                                }
                                else
                                {
                                    // Partial last slice. With 250 records, at i = 2 this is 250 -
                                    // 200 = 50.
                                    skipCounter = _PurchageRegisterHistory.Count - (i * takeCounter);
                                }
                            }
                            // offset equals i * takeCounter at this point, both on the first
                            // attempt and after a retry. Skip(offset) therefore starts at the same
                            // record that the remainder arithmetic above assumed.
                            result = Serialize(_PurchageRegisterHistory.Skip(offset).Take(skipCounter).ToList());
                            // Each batch overwrites status and webexception. A failed batch stops the
                            // loop, so its outcome survives to the caller.
                            status = objPurchageRegister2B_DAL.InsertPurchageRegister(this.remoteClient, result, out webexception);
                            if (!status)
                                break;
                            // Advances only after the DAL reports success. A SocketException
                            // thrown during the call leaves offset unchanged, so the retry resends
                            // the slice that was in flight.
                            offset += skipCounter;
                        }
                        // Reached after the last slice has been sent or after a slice returned
                        // false. In both cases the connection is closed before the method returns.
                        CloseCon(this.remoteClient);
                        // Leaves the do/while. The loop repeats only through the SocketException
                        // branch and a Retry answer.
                        break;
                    }
                    else
                    {
                        // The non-batched branch serializes the whole queue into one payload and
                        // ignores offset. A retry after a socket error therefore resends every
                        // record.
                        byte[] result = Serialize(_PurchageRegisterHistory);
                        bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                        status = objPurchageRegister2B_DAL.InsertPurchageRegister(this.remoteClient, result, out webexception);
                        CloseCon(this.remoteClient);
                        break;
                    }
                }
                catch (SocketException)
                {
                    // The retry box answer decides the loop. Retry runs the whole attempt again,
                    // and Abort is turned into Cancel to end it. Any answer other than Abort also
                    // goes through HandleNetworkError before the while test.
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    // Any other exception is reported in a message box and ends the loop.
                    DialogResult result = GSTExceptionMessageBox(this, ex, "DELETE GSTR-3B");
                    // Cancel ends the loop. status keeps whatever the last completed DAL call set,
                    // so it can be true if an earlier slice of this attempt had succeeded.
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return status;
        }

        /// <summary>
        /// Sends the whole queued history to the update DAL method in one call, with no slicing.
        /// status stays false if the call never completes.
        /// </summary>
        public bool UpdatePurchaseRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool status = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Serialization sits inside the try. A failure to serialize the queue is
                    // therefore shown through GSTExceptionMessageBox and ends the loop instead of
                    // reaching the caller.
                    byte[] result = Serialize(_PurchageRegisterHistory);
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    status = objPurchageRegister2B_DAL.UpdatePurchaseRegister(this.remoteClient, result, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "DELETE GSTR-3B");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return status;
        }

        /// <summary>
        /// Marks the master buffer for deletion and clears three cached 2A data sets in the base
        /// class. It then sends the serialized queue to the delete DAL method, retrying on socket
        /// errors like the other methods.
        /// </summary>
        public bool DeletePurchaseRegister(long Id, out BrasatiaException.BrasatiaException webexception)
        {
            bool status = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // The ID and DeleteRow = 1 go into DataGST_PurchageRegisterMaster2B. The
                    // payload sent below is built from _PurchageRegisterHistory.
                    DataGST_PurchageRegisterMaster2B.PurchageRegisterID = Id;
                    DataGST_PurchageRegisterMaster2B.DeleteRow = 1;

                    // The caches are cleared before the server call. They are cleared even when
                    // the call then fails, and each retry clears them again before resending.
                    base.Clear2ACacheMonthWise();
                    base.Clear2AMonthWiseDATA();
                    base.Clear2AInvoiceCacheForAPR();

                    // The payload is the whole queue, built fresh on every attempt, so a retry
                    // serializes it again.
                    byte[] result = Serialize(_PurchageRegisterHistory);
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    status = objPurchageRegister2B_DAL.DeletePurchaseRegister(this.remoteClient, result, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "DELETE GSTR-3B");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return status;
        }

        /// <summary>
        /// Overload without a payload. The DAL call receives only remoteClient, so the queue and
        /// both buffers play no part in it.
        /// </summary>
        public bool DeletePurchaseRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool status = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    status = objPurchageRegister2B_DAL.DeletePurchaseRegister(this.remoteClient, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    // Any non-socket exception here sets dlg to Cancel. The method then returns
                    // status as false, because the DAL call that would have set it did not
                    // complete.
                    DialogResult result = GSTExceptionMessageBox(this, ex, "SELECT GSTR-3B");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return status;
        }

        /// <summary>
        /// Fetches the data of one invoice by its ID. When an error ends the loop, the caller gets
        /// the empty DataSet created at the start rather than null, because the assignment from the
        /// DAL never happened.
        /// </summary>
        public DataSet GetInvoiceData(long InvoiceId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // chkcon runs at the start of every attempt, including retries. CloseCon sits
                    // inside the try, so it runs only once the DAL call has returned.
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    data = objPurchageRegister2B_DAL.GetInvoiceData(this.remoteClient, InvoiceId, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "INVOICE DATA");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }

        /// <summary>
        /// Calls the GetInvoiceData overload that takes assessee, premise, month and year, so the
        /// result covers one period rather than one invoice. The month is passed before the year
        /// here, unlike Check2AInvoiceexist and GetInvoiceList.
        /// </summary>
        public DataSet GetInvoiceDatPurcahse2A(long _AsseesseID, long _PremiseID, int _MonthId, int _Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);

                    data = objPurchageRegister2B_DAL.GetInvoiceData(this.remoteClient, _AsseesseID, _PremiseID, _MonthId, _Fyear, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "INVOICE DATA");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }

        /// <summary>
        /// Asks the DAL whether 2A invoices exist for the assessee, premise, year and month. A
        /// false result comes back both when the DAL answers no and when the call never completed,
        /// so webexception has to be checked to tell these apart.
        /// </summary>
        public bool Check2AInvoiceexist(double AsseeseeId, double Premiseid, int Fyear, int Monthid, out BrasatiaException.BrasatiaException webexception)
        {
            bool Status = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);

                    Status = objPurchageRegister2B_DAL.Check2AInvoiceexist(this.remoteClient, AsseeseeId, Premiseid, Fyear, Monthid, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "CHECK 2A DATA");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return Status;
        }

        /// <summary>
        /// Invoice list for one assessee, premise, year and month from objPurchageRegister2B_DAL.
        /// The IDs arrive as double and are passed through unchanged.
        /// </summary>
        public DataSet GetInvoiceList(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    data = objPurchageRegister2B_DAL.GetInvoiceList(this.remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "INVOICE LIST");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }

        /// <summary>
        /// webexception is a ref parameter, but it is overwritten with a new instance on entry, so
        /// whatever the caller passed in is replaced. formType and IsISD go straight to the DAL.
        /// </summary>
        public DataSet GetInvoiceListForApproval(double AssesseeId, double PremiseId, int Fyear, int MonthId,
            int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    
                    // CompactData runs on the DAL result inside the try. An exception from it is
                    // handled like a DAL failure, and data stays the empty DataSet.
                    data = objPurchageRegister2B_DAL.GetInvoiceListForApproval(this.remoteClient, AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, out webexception).CompactData();
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "INVOICE LIST FOR APPROVAL");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }

        /// <summary>
        /// GetGSTR2ASettledInvoices Arg: All Invoices for Settled with by form Type.
        /// </summary>
        public DataSet GetGSTR2ASettledInvoices(double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType,
            int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            // Reads from GSTR3BValidation_DAL rather than the purchase register DAL. The caller
            // gets an empty DataSet unless the DAL call returns.
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    data = GSTR3BValidation_DAL.GetGSTR2ASettledInvoices(this.remoteClient, AssesseeId, PremiseId, Fyear, MonthId,
                        formType, IsISD, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "INVOICE LIST FOR Settled");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }

        public DataSet GetPartyWithInvoice(double AssesseeId, double PremiseId, int Fyear, int MonthId, TransactionType obj_TransType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Parties that have invoices for the period, filtered by the TransactionType
                    // value. The ref webexception is replaced on entry, as in
                    // GetInvoiceListForApproval.
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    data = GSTR3BValidation_DAL.GetPartyWithInvoice(this.remoteClient, AssesseeId, PremiseId, Fyear, MonthId, obj_TransType, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "INVOICE LIST FOR APPROVAL");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }

        public DataSet GetUnMappedPartyWithInvoice(double AssesseeId, double PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, 
            int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Same inputs as GetPartyWithInvoice plus IsISD, sent to the unmapped variant
                    // of the GSTR3BValidation_DAL query.
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    data = GSTR3BValidation_DAL.GetUnMappedPartyWithInvoice(this.remoteClient, AssesseeId, PremiseId, Fyear, MonthId, obj_TransactionType, IsISD,
                        out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "INVOICE LIST FOR APPROVAL");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);

            return data;
        }

        public DataSet GetUnMappedParty(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Unmapped parties for the period, with no transaction type or IsISD filter.
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    data = GSTR3BValidation_DAL.GetUnMappedParty(this.remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "INVOICE LIST FOR APPROVAL");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }

        /// <summary>
        /// to get Invoices Consolidated
        /// </summary>
        /// <param name="filtertype"></param>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetDataInvoiceslistCons(int filtertype, long Assesseeid, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // filtertype is passed through unchanged to GSTR1Reports_DAL, and the result
                    // goes through CompactData before it is returned.
                    data = GSTR1Reports_DAL.GetDataInvoiceslistCons(this.remoteClient, filtertype, Assesseeid, PremiseId, Fyear, MonthId, out webexception).CompactData();
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "INVOICE LIST");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }

        public DataSet GetDataInvoiceslistConsRatewise(long Assesseeid, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // Same DAL class and period inputs as GetDataInvoiceslistCons, but with no
                    // filtertype. The result is returned as the DAL gave it, without CompactData.
                    data = GSTR1Reports_DAL.GetDataInvoiceslistConsRatewise(this.remoteClient, Assesseeid, PremiseId, Fyear, MonthId, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "INVOICE LIST");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }               

        public bool GetCFSData(long AssesseeId, long PremiseId, int Fyear, int MonthId, TransactionType obj_TransType, ref BrasatiaException.BrasatiaException webexception)
        {
            bool data = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // Returns the DAL's bool directly. It stays false when the call does not
                    // complete, and the caption shown on other errors is the one used by the
                    // approval list methods.
                    data = GSTR3BValidation_DAL.GetCFSData(this.remoteClient, AssesseeId, PremiseId, Fyear, MonthId, obj_TransType, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "INVOICE LIST FOR APPROVAL");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }               

        public bool GetSNOData(long AssesseeId, long PremiseId, int Fyear, int MonthId, TransactionType obj_TransType, ref BrasatiaException.BrasatiaException webexception)
        {
            bool data = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // Same shape and inputs as GetCFSData, sent to
                    // GSTR3BValidation_DAL.GetSNOData.
                    data = GSTR3BValidation_DAL.GetSNOData(this.remoteClient, AssesseeId, PremiseId, Fyear, MonthId, obj_TransType, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "INVOICE LIST FOR APPROVAL");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }


        /// <summary>
        /// to get Data for Yearly Purchase
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthFrom"></param>
        /// <param name="MonthTo"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetGSTR2ADataAnnualy(long Assesseeid, long PremiseId, int Fyear, int MonthFrom, int MonthTo, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // Sends a month range, MonthFrom to MonthTo, inside one financial year to
                    // GSTR2Reports_DAL. No check on the range is made here.
                    data = GSTR2Reports_DAL.GetGSTR2ADataAnnualy(this.remoteClient, Assesseeid, PremiseId, Fyear, MonthFrom, MonthTo, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "Yearly Sales");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }


        public DataSet GetBLL_PremiseName(long Assesseeid, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // Takes only the assessee ID, so it returns the premise data for every premise
                    // the DAL finds under it.
                    data = GSTR2Reports_DAL.GetBLL_PremiseName(this.remoteClient, Assesseeid, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "Yearly Sales");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }



        /// <summary>
        /// to get Data for Yearly Purchase by module
        /// </summary>
        /// <param name="Module"></param>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthFrom"></param>
        /// <param name="MonthTo"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetGSTR2ADataAnnualyNew(int Module, long Assesseeid, long PremiseId, int Fyear, int MonthFrom, int MonthTo, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // Module goes first, followed by the same range inputs as
                    // GetGSTR2ADataAnnualy.
                    data = GSTR2Reports_DAL.GetGSTR2ADataAnnualyNew(this.remoteClient,Module, Assesseeid, PremiseId, Fyear, MonthFrom, MonthTo, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    // The text passed to the error box ends with the Module value, converted with
                    // Convert.ToString.
                    DialogResult result = GSTExceptionMessageBox(this, ex, "Error Generating 2C Data For Year: " + Convert.ToString(Module));
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }
        
        /// <summary>
        /// to get Data for GSTR-3B Validation
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="StateCode"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetGSTR3BValidationData(long Assesseeid, long PremiseId, int Fyear, int MonthId, string StateCode,
            out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // StateCode is passed as a string, unchecked, along with the period.
                    data = GSTR3BValidation_DAL.GetGSTR3BValidationData(this.remoteClient, Assesseeid, PremiseId, Fyear, MonthId, StateCode, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    // An empty caption string is passed to the error box for this method.
                    DialogResult result = GSTExceptionMessageBox(this, ex, "");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }

        public DataSet CheckGSTR2ATrans(long Assesseeid, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // Works at year level: there is no month parameter, unlike
                    // CheckGSTR2ATransMonthly.
                    data = Common_DAL.CheckGSTR2ATrans(this.remoteClient, Assesseeid, PremiseId, Fyear, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "CHECK 2A DATA");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }
        /// <summary>
        /// Runs a check query and, if it returns rows, runs a second call with the user's
        /// preferences. It returns the check DataSet, not the result of the second call.
        /// </summary>
        public DataSet CheckPurchase202001Data()
        {
            DataSet data = new DataSet();
            // webexception is a local variable here, so errors the DAL reports through it never
            // reach the caller.
            BrasatiaException.BrasatiaException webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    data = Common_DAL.CheckPurchase202001Data(this.remoteClient);
                    // The second call runs only when the first table exists and has at least one
                    // row. A null result, no tables or zero rows go straight to CloseCon.
                    if (data != null)
                    {
                        if (data.Tables.Count > 0)
                        {
                            if (data.Tables[0] != null)
                            {
                                if (data.Tables[0].Rows.Count > 0)
                                {
                                    // The preference list al is read only on this path, and all of
                                    // al is passed to Purchase202001Data below.
                                    ArrayList al = GetPreference();
                                    int ReturnPeriodPriviousPeriod = GetArrayValue_IArrayList(al, GSTPreference.ReturnPeriodPriviousPeriod);
                                    int AsseseeID = GetArrayValue_IArrayList(al, GSTPreference.ASSId);
                                    int PremiseID = GetArrayValue_IArrayList(al, GSTPreference.PId);
                                    int FinancialYear = GetArrayValue_IArrayList(al, GSTPreference.FY);
                                    int MonthId = GetArrayValue_IArrayList(al, GSTPreference.MId);

                                    // A second chkcon runs before the second DAL call on the same
                                    // remoteClient. Its result is not kept.
                                    this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                                    // Status is not returned. If this call throws, the catch
                                    // blocks handle it, and a Retry repeats both the check query
                                    // and this call.
                                    bool Status = Common_DAL.Purchase202001Data(this.remoteClient, al, out webexception);
                                }
                            }
                        }
                    }
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "CHECK 2A DATA");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }

        /// <summary>
        /// to get validation of download of 2A
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet CheckGSTR2ATransMonthly(long AssesseeId, long PremiseId, int Fyear, int MonthId,
            out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // Month-level check from Common_DAL for the given assessee, premise, year and
                    // month.
                    data = Common_DAL.CheckGSTR2ATransMonthly(this.remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "CHECK 2A DATA");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }


        /// <summary>
        /// to check monthly data of 2B
        /// </summary>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="formType"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet CheckGSTR2ATransMonthly(int Fyear, int MonthId, int formType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // An overload with no assessee or premise parameters. It takes formType and
                    // calls GSTR3BReport_DAL instead of Common_DAL.
                    data = GSTR3BReport_DAL.CheckGSTR2ATransMonthly(this.remoteClient, Fyear, MonthId, formType, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "CHECK 2B DATA");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }

        public DataSet GetVendorStatusData(long AssesseeID, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // Year-level vendor status from Common_DAL.
                    data = Common_DAL.GetVendorStatusData(this.remoteClient, AssesseeID, PremiseId, Fyear, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "CHECK 2A DATA");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }

        /// <summary>
        /// to get Data for GSTR-4 purchase
        /// </summary>
        /// <param name="Module"></param>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthFrom"></param>
        /// <param name="MonthTo"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetGSTR_4ADataAnnualy(int Module, long Assesseeid, long PremiseId, int Fyear, int MonthFrom, int MonthTo, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // Uses GSTR4_DAL with the same module and month-range inputs as
                    // GetGSTR2ADataAnnualyNew.
                    data = GSTR4_DAL.GetGSTR_4ADataAnnualy(this.remoteClient, Module, Assesseeid, PremiseId, Fyear, MonthFrom, MonthTo, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "Error Generating 4ADownload Data For Year: " + Convert.ToString(Module));
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }

        /// <summary>
        /// To get Monthly CDNR Data.
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetDownloadedCDNRmonthList(long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // Reads the list of months with downloaded CDNR data for a year from
                    // GSTR1Reports_DAL.
                    data = GSTR1Reports_DAL.GetDownloadedCDNRmonthList(this.remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException sEx)
                {
                    // A plain MessageBox with the base exception's message is shown before the
                    // retry box, so a socket error produces two dialogs here.
                    DialogResult result = MessageBox.Show(sEx.GetBaseException().Message, "Monthwise CDNR");

                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    // Non-socket errors also produce two dialogs: the raw base message first, then
                    // GSTExceptionMessageBox.
                    DialogResult messageResult = MessageBox.Show(ex.GetBaseException().Message);
                    DialogResult result = GSTExceptionMessageBox(this, ex, "Monthwise CDNR");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }


        /// <summary>
        /// To get dataSet
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="AL"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetDataSet(long AssesseeId, long PremiseId, int Fyear, int MonthId, 
            ArrayList AL, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // The ArrayList AL is passed to Purchase2_DAL unchanged, along with the
                    // period.
                    data = Purchase2_DAL.GetDataSet(this.remoteClient, AssesseeId, PremiseId, Fyear, MonthId, AL, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException sEx)
                {
                    // As in GetDownloadedCDNRmonthList, the base exception message is shown before
                    // the retry box.
                    DialogResult result = MessageBox.Show(sEx.GetBaseException().Message, "Monthwise Purchase Data");

                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult messageResult = MessageBox.Show(ex.GetBaseException().Message);
                    DialogResult result = GSTExceptionMessageBox(this, ex, "Monthwise Purchase Data");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }




        /// <summary>
        /// To get Invoice Data
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="obj_TransactionType"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetDataInvoiceslist(long Assesseeid, long PremiseId, int Fyear, int MonthId, 
            TransactionType obj_TransactionType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // Invoice list for the period from Purchase2_DAL, filtered by the
                    // TransactionType value.
                    data = Purchase2_DAL.GetDataInvoiceslist(this.remoteClient, Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "INVOICE LIST");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }



        /// <summary>
        /// To get yearly Invoice Data
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetDataInvoiceslistYearly(long Assesseeid, long PremiseId, int Fyear,  out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // A whole-year variant from Purchase2_DAL, with no month or transaction type.
                    data = Purchase2_DAL.GetDataInvoiceslistYearly(this.remoteClient, Assesseeid, PremiseId, Fyear, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "Item Summary");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }

        #region 2BSummaryMethod  [GSTR2B]

        /// <summary>
        /// Makes a single attempt with no loop, so answering Retry does not call the DAL again. The
        /// method returns the empty DataSet, and HandleNetworkError still runs for any answer other
        /// than Abort.
        /// </summary>
        public DataSet GetGSTR2BSummaryConsolidated(long Assesseeid, long PremiseId, int args_fyear, int args_monthid,
            int args_eligibilty, int args_ReturnPeriod, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            try
            {
                bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                data = GSTR2B_DAL.GetGSTR2BSummaryConsolidated(this.remoteClient, Assesseeid, PremiseId,
                    args_fyear, args_monthid, args_eligibilty, args_ReturnPeriod, out webexception);
                CloseCon(this.remoteClient);
            }
            catch (SocketException)
            {
                dlg = ShowRetryMessageBox(this);
                if (dlg == DialogResult.Abort)
                    dlg = DialogResult.Cancel;
                else
                    HandleNetworkError(this);
            }
            catch (Exception ex)
            {
                // This catch leaves dlg as it was. That has no effect here, because no loop reads
                // it.
                DialogResult result = GSTExceptionMessageBox(this, ex, "Get2BSummaryConsolidated");
            }
            return data;
        }
        #endregion

        #region MonthlyComparisonConsolidated
        /// <summary>
        /// Gets the 2B invoice list for the monthly comparison.
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="fyear"></param>
        /// <param name="monthid"></param>
        /// <param name="IsISD"></param>
        /// <param name="Carry2BData"></param>
        /// <param name="Carry2BDate"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet Get2BInvoiceListMonthlyComparision(long Assesseeid, long PremiseId, int fyear, int monthid, int IsISD,
            int Carry2BData, int Carry2BDate, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            try
            {
                bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                // Also a single attempt. Carry2BData and Carry2BDate are passed through to
                // GSTR2B_DAL as given.
                data = GSTR2B_DAL.Get2BInvoiceListMonthlyComparision(this.remoteClient, Assesseeid, PremiseId, fyear, monthid, IsISD,
                    Carry2BData, Carry2BDate, out webexception);
                CloseCon(this.remoteClient);
            }
            catch (SocketException)
            {
                dlg = ShowRetryMessageBox(this);
                if (dlg == DialogResult.Abort)
                    dlg = DialogResult.Cancel;
                else
                    HandleNetworkError(this);
            }
            catch (Exception ex)
            {
                DialogResult result = GSTExceptionMessageBox(this, ex, "Get 2B Invoice Scan");
            }
            return data;
        }

        public DataSet Get2BDrCrListMonthlyComparision(long Assesseeid, long PremiseId, int fyear, int monthid, int IsISD,
            int Carry2BData, int Carry2BDate, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            try
            {
                bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                // Same single-attempt shape and inputs as Get2BInvoiceListMonthlyComparision, for
                // the debit and credit note list.
                data = GSTR2B_DAL.Get2BDrCrListMonthlyComparision(this.remoteClient, Assesseeid, PremiseId, fyear, monthid, IsISD,
                    Carry2BData, Carry2BDate, out webexception);
                CloseCon(this.remoteClient);
            }
            catch (SocketException)
            {
                dlg = ShowRetryMessageBox(this);
                if (dlg == DialogResult.Abort)
                    dlg = DialogResult.Cancel;
                else
                    HandleNetworkError(this);
            }
            catch (Exception ex)
            {
                DialogResult result = GSTExceptionMessageBox(this, ex, "Get 2B Dr Cr Scan");
            }
            return data;
        }
        #endregion
        #region 2B BLL COdee
        /// <summary>
        /// To Insert generic List of Purchase Register Data 2B
        /// </summary>
        /// <param name="PurchageRegister2BList"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool Get2BInsertGenericList(List<GST_GenericInsertQuery> PurchageRegister2BList, out BrasatiaException.BrasatiaException webexception)
        {
            bool status = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // The list is serialized by a helper on objPurchageRegister2B_DAL but sent
                    // through GSTR2B_DAL. chkcon has already run, so a serialization failure
                    // happens after the connection step, and CloseCon is skipped along with the
                    // rest of the try.
                    byte[] result = objPurchageRegister2B_DAL.Get2BISerializeGenericInsertQueryList(PurchageRegister2BList);
                    status = GSTR2B_DAL.Get2BInsertGenericList(this.remoteClient, result, out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "INVOICE DATA");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return status;
        }
        /// <summary>
        /// To get invoice list for GSTR2B Approval
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="IsISD"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet Get2BInvoiceListForApprovalItem(double AssesseeId, double PremiseId, int Fyear, int MonthId,
          int IsISD, ref BrasatiaException.BrasatiaException webexception, int Carry2AData, int Carry2ADate)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);

                    // This method takes webexception by ref, but the DAL fills it as out.
                    // Carry2AData and Carry2ADate follow it in the DAL call, in the same order as
                    // in this method's signature.
                    data = GSTR2B_DAL.Get2BInvoiceListForApprovalItem(this.remoteClient, AssesseeId, PremiseId, Fyear, MonthId, IsISD, out webexception, Carry2AData, Carry2ADate);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "GSTR2B INVOICE LIST FOR APPROVAL");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }
        /// <summary>
        /// To get Cr Dr note list for GSTR2B Approval
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="IsISD"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet Get2BDrCrListForApprovalItem(double AssesseeId, double PremiseId, int Fyear, int MonthId,
            int IsISD, ref BrasatiaException.BrasatiaException webexception, int Carry2AData, int Carry2ADate)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);

                    // Same shape as Get2BInvoiceListForApprovalItem, for debit and credit notes
                    // awaiting approval.
                    data = GSTR2B_DAL.Get2BDrCrListForApprovalItem(this.remoteClient, AssesseeId, PremiseId, Fyear, MonthId, IsISD, out webexception, Carry2AData, Carry2ADate);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "GSTR2B DRCR INVOICE LIST FOR APPROVAL");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }
        /// <summary>
        /// To get invoice list for GSTR2B Settled
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="IsISD"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet Get2B_SettledInvoices(double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD,
            ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // The IDs arrive as double and are passed to GSTR2B_DAL unchanged, together
                    // with IsISD.
                    data = GSTR2B_DAL.Get2B_SettledInvoices(this.remoteClient, AssesseeId, PremiseId, Fyear, MonthId, IsISD,
                        out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "GSTR2B INVOICE LIST FOR APPROVAL");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }
        /// <summary>
        /// To get cr dr note list for GSTR2B Settled
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="IsISD"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet Get2B_SettledNotes(long AssesseeId, long PremiseId, int Fyear, int MonthId, int IsISD,
            ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet data = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool chkcon = this.chkcon(this.remoteClient, bll_UtilFunction.ClientDBName);
                    // Same as Get2B_SettledInvoices but for settled notes. The IDs here are long
                    // rather than double.
                    data = GSTR2B_DAL.Get2B_SettledNotes(this.remoteClient, AssesseeId, PremiseId, Fyear, MonthId, IsISD,
                        out webexception);
                    CloseCon(this.remoteClient);
                    break;
                }
                catch (SocketException)
                {
                    dlg = ShowRetryMessageBox(this);
                    if (dlg == DialogResult.Abort)
                        dlg = DialogResult.Cancel;
                    else
                        HandleNetworkError(this);
                }
                catch (Exception ex)
                {
                    DialogResult result = GSTExceptionMessageBox(this, ex, "GSTR2B DRCR INVOICE LIST FOR APPROVAL");
                    dlg = DialogResult.Cancel;
                }
            }
            while (dlg == DialogResult.Retry);
            return data;
        }
        #endregion
    }
}
