/*
 * Builds sale register records for a remote service and wraps the service's save, delete and
 * lookup calls in a loop the user can retry. Callers fill the public Data* entities, attach each
 * to the current EntityPChild with its Add method, and close the record with
 * AddSaleRegisterRecord. InsertSaleRegister, UpdateSaleRegister or DeleteSaleRegister(long, ...)
 * then send the accumulated lstRecord. Most remote methods open the client with SelectItaxClient,
 * make one call and close it. On a socket failure they ask the user through
 * Common.DBNotFoundException whether to try again. When every attempt throws, the query methods
 * return the empty DataSet they started with.
 */
using GSTEntity;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using BrasatiaException;
using GSTDALC;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>
    /// remoteClient is not declared here and is used without a qualifier, so it is a member
    /// inherited through bll_UtilFunction. Nothing in this class removes entries from lstRecord.
    /// Records added on an instance therefore stay in every later insert, update or record-based
    /// delete sent from that instance, so a new batch of records needs its own instance or an
    /// explicit clear through getSaleRegisterRecord.
    /// </summary>
    public class GST_SaleRegisterMaster_BLL : bll_UtilFunction
    {
        BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Last answer from the connection-failure dialog, stored on the instance. Every catch in a
        /// loop sets it, so no loop repeats on a value left by an earlier call.
        /// </summary>
        DialogResult result;

        /// <summary>
        /// Finished records, kept in the order AddSaleRegisterRecord added them. InsertSaleRegister
        /// slices this list by position, so that order is also the order in which slices go to the
        /// remote side.
        /// </summary>
        List<EntityPChild> lstRecord = new List<EntityPChild>();
        /// <summary>
        /// Field initializers run before this body, so objEntityPChild already exists here even
        /// though it is declared further down. The body replaces lstRecord with a fresh empty list.
        /// It also creates one blank instance of each of the four Data* entities, so a caller can
        /// set properties on them before the first Add call.
        /// </summary>
        public GST_SaleRegisterMaster_BLL()
        {
            lstRecord = new List<EntityPChild>();
            DataGST_SaleRegisterMaster = new GST_SaleRegisterMaster();
            DataGST_ItemwiseSaleRegister = new GST_ItemwiseSaleRegister();
            Data_GST_SaleRegisterMaster_Rep = new GST_SaleRegisterMaster_Rep();
            Data_GST_ItemwiseSaleRegister_Rep = new GST_ItemwiseSaleRegister_Rep();
        }
        /// <summary>
        /// The record being built. The Add* methods attach their Data* entity to this object.
        /// AddSaleRegisterRecord moves it into lstRecord and starts a new one, so entities attached
        /// after that call belong to the next record.
        /// </summary>
        EntityPChild objEntityPChild = new EntityPChild();
        /// <summary>
        /// Caller-filled master entity. After AddGST_SaleRegisterMaster the field holds a new blank
        /// instance, so a caller must read the field again rather than reuse a reference taken
        /// before the Add call. DeleteSaleRegister(long, ...) also writes its Id and DeleteRow.
        /// </summary>
        public GST_SaleRegisterMaster DataGST_SaleRegisterMaster;
        /// <summary>
        /// Attaches whatever the master field currently holds to the record being built, then swaps
        /// in a blank entity. Calling it twice without filling the field in between attaches a
        /// blank master the second time.
        /// </summary>
        public void AddGST_SaleRegisterMaster()
        {
            Common.fnSetChildObject(objEntityPChild, DataGST_SaleRegisterMaster);
            DataGST_SaleRegisterMaster = new GST_SaleRegisterMaster();
        }

        /// <summary>
        /// Item-wise entity for the current record; it is numbered through PfSlno when attached
        /// with AddGST_ItemwiseSaleRegister.
        /// </summary>
        public GST_ItemwiseSaleRegister DataGST_ItemwiseSaleRegister;
        /// <summary>
        /// Unlike the master, each item-wise row is numbered as it is attached. PfSlno comes from
        /// objEntityPChild.fnGetMaxIndex for this entity type, so the number depends on the rows
        /// already in the record being built, not on rows in earlier records.
        /// </summary>
        public void AddGST_ItemwiseSaleRegister()
        {
            // PfSlno has to be set before fnSetChildObject runs, because the index is read from
            // the record as it stands before this row joins it. Swapping the two lines would
            // number the row after itself.
            DataGST_ItemwiseSaleRegister.PfSlno = objEntityPChild.fnGetMaxIndex(typeof(GST_ItemwiseSaleRegister));
            Common.fnSetChildObject(objEntityPChild, DataGST_ItemwiseSaleRegister);
            DataGST_ItemwiseSaleRegister = new GST_ItemwiseSaleRegister();
        }

        /// <summary>
        /// Report-side master entity; it follows the same fill, attach and reset cycle as
        /// DataGST_SaleRegisterMaster.
        /// </summary>
        public GST_SaleRegisterMaster_Rep Data_GST_SaleRegisterMaster_Rep;
        /// <summary>
        /// Attaches the report master to the current record without numbering it, then resets the
        /// field to a blank instance for the next record.
        /// </summary>
        public void AddGST_SaleRegisterMaster_Rep()
        {
            Common.fnSetChildObject(objEntityPChild, Data_GST_SaleRegisterMaster_Rep);
            Data_GST_SaleRegisterMaster_Rep = new GST_SaleRegisterMaster_Rep();
        }

        /// <summary>
        /// Report-side item-wise entity; like the item-wise entity above, it receives a PfSlno when
        /// attached.
        /// </summary>
        public GST_ItemwiseSaleRegister_Rep Data_GST_ItemwiseSaleRegister_Rep;
        /// <summary>
        /// Numbers the report item row by the highest index of its own type in the current record,
        /// then attaches it and resets the field. The report and non-report item rows are indexed
        /// separately because fnGetMaxIndex is asked for a different type.
        /// </summary>
        public void AddGST_ItemwiseSaleRegister_Rep()
        {
            // The index is taken before attaching for the same reason as in
            // AddGST_ItemwiseSaleRegister.
            Data_GST_ItemwiseSaleRegister_Rep.PfSlno = objEntityPChild.fnGetMaxIndex(typeof(GST_ItemwiseSaleRegister_Rep));
            Common.fnSetChildObject(objEntityPChild, Data_GST_ItemwiseSaleRegister_Rep);
            Data_GST_ItemwiseSaleRegister_Rep = new GST_ItemwiseSaleRegister_Rep();
        }
        /// <summary>
        /// Closes the current record. The object is added to lstRecord and objEntityPChild points
        /// at a new one, so later Add* calls cannot reach a record that is already in the list
        /// through this field.
        /// </summary>
        public void AddSaleRegisterRecord()
        {
            // The list holds the EntityPChild object itself. A record closed while still empty is
            // added as well, because nothing here checks its contents.
            lstRecord.Add(objEntityPChild);
            objEntityPChild = new EntityPChild();
        }

        /// <summary>
        /// Returns the list itself, not a copy. A caller that adds or removes entries changes what
        /// the next InsertSaleRegister, UpdateSaleRegister or DeleteSaleRegister(long, ...) sends.
        /// </summary>
        public List<EntityPChild> getSaleRegisterRecord()
        {
            return lstRecord;
        }

        /// <summary>
        /// Attaches the item-wise entity like AddGST_ItemwiseSaleRegister but leaves PfSlno as the
        /// caller set it, then resets the field. Use it when the row already carries its own
        /// number.
        /// </summary>
        public void AddItemToParent()
        {
            Common.fnSetChildObject(objEntityPChild, DataGST_ItemwiseSaleRegister);
            DataGST_ItemwiseSaleRegister = new GST_ItemwiseSaleRegister();
        }

        /// <summary>
        /// Sends lstRecord in the form that Common.CMode selects. In GSTModule mode the list goes
        /// in slices of at most 500. In GST mode it goes as one list. Any other mode sends one
        /// compressed byte array. webexception is created fresh on entry and is then replaced by
        /// the out value of whichever remote call runs.
        /// </summary>
        public bool InsertSaleRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool retval = false;
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            // StartLimit is kept outside the retry loop so a retry resumes after the slices already sent.
            int StartLimit = 0;
            do
            {
                try
                {
                    // In GSTModule mode each slice is its own remote call. A slice that returns
                    // false stops the slicing, so the records after it are not sent in this call.
                    if (Common.CMode.Equals(DataBaseConstants.GSTModule))
                    {
                        bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);

                        int lstcount = 0;
                        // Slice size. With 1200 records the loop sends the ranges (0,500),
                        // (500,500) and (1000,200). It then breaks at i = 3 because 1200 - 1500 is
                        // not positive. With exactly 500 records a single slice of 500 is sent.
                        int ListSize = 500;
                        // i starts at the slice that StartLimit falls in. It is 0 on the first
                        // attempt. After a socket failure with StartLimit = 1000 it is (1000 +
                        // 499) / 500 = 2, so the retry sends range (1000, 200) and repeats no
                        // slice. The i <= Count bound is only a ceiling; the break on a remainder
                        // that is not positive is what ends the loop.
                        for (int i = (StartLimit + ListSize - 1) / ListSize; i <= lstRecord.Count; i++)
                        {
                            // More than a full slice is left, so exactly ListSize records go in
                            // this call.
                            if (lstRecord.Count - (i * ListSize) > ListSize)
                            {
                                lstcount = ListSize;
                            }
                            else if (lstRecord.Count - (i * ListSize) <= ListSize)
                            {
                                // Between 1 and 500 records are left, so the remainder is sent.
                                // With an empty lstRecord the remainder at i = 0 is 0. The loop
                                // then breaks before any remote call and the method returns false.
                                if (lstRecord.Count - (i * ListSize) > 0)
                                    lstcount = lstRecord.Count - (i * ListSize);
                                else { break; }
                            }

                            // retval is overwritten on each slice, and a failed slice ends the
                            // loop, so after the loop it holds the result of the last slice sent.
                            retval = remoteClient.fnSaveSaleRegisterRecordPart(lstRecord.GetRange(StartLimit, lstcount), out webexception);
                            // A false result leaves StartLimit at the start of the rejected slice.
                            // The outer loop still ends at the break after the branch, because
                            // only a socket exception leads to another attempt.
                            if (!retval)
                                break;
                            // StartLimit moves on only after a slice is accepted. This keeps it on
                            // a multiple of 500 until the final slice, which the retry computation
                            // of i depends on.
                            StartLimit = StartLimit + lstcount;
                        }
                        // Closes the client opened for the slices. The CloseClient after the
                        // branches runs again for this mode.
                        remoteClient.CloseClient();
                    }
                    else if (Common.CMode.Equals(DataBaseConstants.GST))
                    {
                        // GST mode sends the whole list in one call, with no size limit applied
                        // here.
                        bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                        retval = remoteClient.fnSaveSaleRegisterRecordPart(lstRecord, out webexception);
                    }
                    else
                    {
                        // The other modes compress the list before opening the client. A retry
                        // therefore compresses lstRecord again from its contents at that moment.
                        byte[] buffer = Common.fngetCompressedByteArray(lstRecord);

                        bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);

                        retval = remoteClient.fnSaveSaleRegisterBuffer(buffer, out webexception);
                    }
                    // This line is reached only when the branch finished without throwing. The
                    // break that follows leaves the loop whatever retval holds, so a false answer
                    // comes back without any prompt to the user.
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    // The dialog answer decides whether the loop repeats. Retry is turned into OK,
                    // so the while condition runs the whole try block again, reopening the client.
                    // Any other answer stays in result, and the loop ends unless that answer is
                    // itself OK.
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        // Runs only when the user did not choose Retry, after the dialog has
                        // already returned.
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    // Any other exception is shown to the user and resets result, so the loop
                    // ends even if an earlier retry had left OK.
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return retval;
        }

        /// <summary>
        /// Marks the master with this Id for deletion and deletes the related challan, credit-note,
        /// debit-note and ELDABEX invoice child records. It then sends the compressed pending record
        /// list to the remote delete call.
        /// </summary>
        public bool DeleteSaleRegister(long Id, out BrasatiaException.BrasatiaException webexception)
        {
            // retval starts false, so a run in which every attempt throws returns false.
            bool retval = false;
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    // These steps are inside the try block. Each retry therefore sets the Id and
                    // DeleteRow again and repeats all four child-deletion helper calls before the
                    // buffer is rebuilt.
                    DataGST_SaleRegisterMaster.SetId(Id);
                    DataGST_SaleRegisterMaster.DeleteRow = 1;
                    // Each helper call gets this instance, a child table name, the master table
                    // name, the link column SaleRegisterMasterId and GST_ReferenceChallan. Only
                    // the child table differs among the three calls.
                    bll_UtilFunction.fnDeleteChildrecords(this, "GST_ChallanInvoice", "GST_SaleRegisterMaster", "SaleRegisterMasterId", "GST_ReferenceChallan");
                    bll_UtilFunction.fnDeleteChildrecords(this, "GST_CreditNotes", "GST_SaleRegisterMaster", "SaleRegisterMasterId", "GST_ReferenceChallan");
                    bll_UtilFunction.fnDeleteChildrecords(this, "GST_DebitNotes", "GST_SaleRegisterMaster", "SaleRegisterMasterId", "GST_ReferenceChallan");
                    bll_UtilFunction.fnDeleteAllELDABEXInvoices(this);
                    // The buffer is built after the helper calls, so it holds lstRecord as it
                    // stands once they have returned.
                    byte[] buffer = Common.fngetCompressedByteArray(lstRecord);

                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    // The delete is sent as the same kind of compressed buffer that
                    // InsertSaleRegister uses outside GST and GSTModule modes, here in every mode.
                    retval = remoteClient.fnDeleteSaleRegister(buffer, out webexception);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return retval;
        }

        /// <summary>
        /// Takes no Id and sends no records. Only the out exception is passed to
        /// fnDeleteSaleRegisterMaster, so neither lstRecord nor the Data* entities reach the remote
        /// call.
        /// </summary>
        public bool DeleteSaleRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool retval = false;
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    retval = remoteClient.fnDeleteSaleRegisterMaster(out webexception);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    // A failure here is shown with the UnExpectedException resource text as its
                    // caption instead of the literal "Error".
                    DialogResult msgresult = Common.fnShowException(this, exc, ResourceConstants.ServerResourceConstants.UnExpectedException);
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return retval;
        }
        /*
         * Get Invoice Data By InvoiceId 
         * Input Parameters:
         * InvoiceID
         * webexception
        */
        public DataSet GetInvoiceData(long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            // webexception is a ref parameter but is overwritten on entry, so a value passed in by
            // the caller never reaches the remote call. The caller gets back either this fresh
            // object or the one the remote call returns.
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    // On success the DataSet from the remote call replaces the empty one, and that
                    // object is what the caller receives.
                    ds = remoteClient.GetInvoiceData(InvoiceId, out webexception);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }


        /*
         * Get Invoice Data By InvoiceId 
         * Input Parameters:
         * InvoiceID
         * webexception
        */
        public DataSet GetInvoiceDataByID(long InvoiceId, ComputaionSubGSTR objComputaionSubGSTR, ref BrasatiaException.BrasatiaException webexception)
        {
            // Same shape as GetInvoiceData. objComputaionSubGSTR is passed to the remote call as
            // given, and the ref webexception is again replaced on entry.
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.GetInvoiceDataByID(InvoiceId, objComputaionSubGSTR, out webexception);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        /// <summary>
        /// Forwards the assessee, premise, year, invoice id, invoice number and invoice year in the
        /// order the remote call expects. false is returned both when the remote answer is false
        /// and when every attempt threw, so false alone does not show that the call was answered.
        /// </summary>
        public bool IfInvoiceExist(long AssesseeId, long PremiseId, int Fyear, long InvoiceId, string InvoiceNo, int InvYear, ref BrasatiaException.BrasatiaException webexception)
        {
            bool retval = false;
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);

                    // The ref webexception is passed on as out, so after a completed call it holds
                    // the remote call's exception object, not the one created above.
                    retval = remoteClient.fnifInvoiceExist(AssesseeId, PremiseId, Fyear, InvoiceId, InvoiceNo, InvYear, out webexception);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, ResourceConstants.ServerResourceConstants.UnExpectedException);
                    result = DialogResult.None;
                }
            }
            while (result == DialogResult.OK);

            return retval;
        }
        /// <summary>
        /// Forwards long ids with Fyear and monthid. The DataSet comes back as the remote call
        /// produced it, with no further shaping here.
        /// </summary>
        public DataSet GetInvoiceB2BZeroRated(long AssesseeId, long PremiseId, int Fyear, int monthid, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);

                    ds = remoteClient.GetInvoiceB2BZeroRated(AssesseeId, PremiseId, Fyear, monthid, out webexception);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, ResourceConstants.ServerResourceConstants.UnExpectedException);
                    result = DialogResult.None;
                }
            }
            while (result == DialogResult.OK);

            return ds;
        }
        /// <summary>
        /// The assessee and premise ids are typed double here and handed on unchanged. A caller
        /// holding long ids relies on the implicit conversion at the call site.
        /// </summary>
        public DataSet GetInvoiceList(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.GetInvoiceList(AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        /// <summary>
        /// Unlike the other remote methods this one has no webexception parameter, so a failure
        /// reaches the user only through the dialogs.
        /// </summary>
        public void GetGSTINAssesseeAndPremiseId(string gstin, ref long assesseeId, ref long premiseId)
        {
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);

                    // The ref arguments are forwarded as out, so the remote call writes directly
                    // into the caller's variables. If every attempt throws, the variables keep
                    // whatever the remote call last wrote into them, or the caller's own values if
                    // it wrote nothing.
                    remoteClient.GetGSTINAssesseeAndPremiseId(gstin, out assesseeId, out premiseId);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);
        }

        //2014-11-14 Get Invoice List By Invoice No
        public DataSet GetInvoiceListByInvoiceNo(double AssesseeId, double PremiseId, int Fyear, int MonthId, string InvoiceNo, out BrasatiaException.BrasatiaException webexception)
        {
            // Adds the invoice number to the period filter of GetInvoiceList and passes it through
            // as given. A null or empty InvoiceNo is not checked here.
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);

                    ds = remoteClient.GetInvoiceListByInvoiceNo(AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, out webexception);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        /// <summary>
        /// The optional _IsParty, 0 unless given, is forwarded after the out parameter, matching
        /// the remote method's order.
        /// </summary>
        public DataSet GetInvoiceListCons(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception, int _IsParty = 0)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    // The out webexception is written by the remote call even on success, so a
                    // caller checks that object rather than the DataSet to learn of errors
                    // reported by the server.
                    ds = remoteClient.GetInvoiceListCons(AssesseeId, PremiseId, Fyear, MonthId, out webexception, _IsParty);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        /// <summary>
        /// Looks up by InvoiceID together with the Type string, and both are passed on unchanged.
        /// The empty DataSet is returned when every attempt fails.
        /// </summary>
        public DataSet GetModifiedInvoiceById(long InvoiceID, string Type, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.GetModifiedInvoiceById(InvoiceID, Type, out webexception);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        /// <summary>
        /// Fetches the B2CS report for one month with the usual retry. Its failure caption is the
        /// literal "Error".
        /// </summary>
        public DataSet GetReportB2CS(long AssesseeId, long PremiseId, int Fyear, int monthid, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);

                    ds = remoteClient.GetReportB2CS(AssesseeId, PremiseId, Fyear, monthid, out webexception);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        /// <summary>
        /// Same arguments as GetReportB2CS, sent to the item-wise remote method. Callers can
        /// therefore issue both calls with one set of values.
        /// </summary>
        public DataSet GetReportB2CSItemWise(long AssesseeId, long PremiseId, int Fyear, int monthid, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);

                    ds = remoteClient.GetReportB2CSItemWise(AssesseeId, PremiseId, Fyear, monthid, out webexception);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        /// <summary>
        /// The caller supplies Procname and Action, which go to the remote call unchanged. The ref
        /// webexception is replaced on entry like the other ref-based methods.
        /// </summary>
        public DataSet GetInvoiceListConsNew(double AsseseeId, double Premiseid, int Fyear, int Monthid, string Procname, int Action, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);

                    ds = remoteClient.GetInvoiceListConsNew(AsseseeId, Premiseid, Fyear, Monthid, Procname, Action, out webexception);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        /// <summary>
        /// statecode comes before monthid in both this signature and the remote call. A caller must
        /// keep that order, since both are plain values and a swap of two ints would not arise here
        /// but a mismatched string would.
        /// </summary>
        public DataSet GetReportPoswise(long AssesseeId, long PremiseId, int Fyear, string statecode, int monthid, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);

                    ds = remoteClient.GetReportPoswise(AssesseeId, PremiseId, Fyear, statecode, monthid, out webexception);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        /// <summary>
        /// Returns the remote data only after bll_UtilFunction.fnPrepareGstr2BData has reshaped it,
        /// so callers get the prepared DataSet, not the raw one.
        /// </summary>
        public DataSet GetInvoiceListConsAmended(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);

                    DataSet dsInvData = remoteClient.GetInvoiceListConsAmended(AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    // The helper runs while the client is still open. If it throws, the generic
                    // catch handles it and ds stays the empty DataSet, because the assignment
                    // never completes.
                    ds = bll_UtilFunction.fnPrepareGstr2BData(dsInvData);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }
        //2014-11-21 delete by InvoiceId
        public bool DeleteSaleRegisterByInvoiceId(long Id, out BrasatiaException.BrasatiaException webexception)
        {
            // Sends only the Id. lstRecord and the Data* entities are not used, so this delete
            // does not depend on any record having been built.
            bool retval = false;
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    retval = remoteClient.fnDeleteSaleRegisterByInvoiceId(Id, out webexception);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, ResourceConstants.ServerResourceConstants.UnExpectedException);
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return retval;
        }

        /// <summary>
        /// There is no slicing here. GST mode sends the whole list in one call, and any other mode
        /// sends one compressed buffer.
        /// </summary>
        public bool UpdateSaleRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool retval = false;
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    if (Common.CMode.Equals(DataBaseConstants.GST))
                    {
                        bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                        // webexception is reassigned by the remote call, replacing the object
                        // created on entry.
                        retval = remoteClient.fnUpdateSaleRegisterRecords(lstRecord, out webexception);
                    }
                    else
                    {
                        // As in InsertSaleRegister, compression happens before the client is
                        // opened, so a retry rebuilds the buffer.
                        byte[] buffer = Common.fngetCompressedByteArray(lstRecord);

                        bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                        retval = remoteClient.fnUpdateSaleRegisterBuffer(buffer, out webexception);
                    }
                    remoteClient.CloseClient();
                    break;
                }

                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return retval;
        }

        /// <summary>
        /// Forwards the same period arguments as GetInvoiceList to the comparison query, with
        /// double ids passed through unchanged.
        /// </summary>
        public DataSet GetInvoiceListForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.GetInvoiceListForCompare(AssesseeId, PremiseId, Fyear, MonthId, out webexception);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        //2014-01-13 Get Data For Yearly Returns
        public DataSet GetInvoiceListYearly(double AssesseeId, double PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            // Takes only Fyear as its period, with no month argument. The yearly selection is left
            // to the remote call.
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);

                    ds = remoteClient.GetInvoiceListYearly(AssesseeId, PremiseId, Fyear, out webexception);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        //2014-01-15 Get Monthly Data
        public DataSet GetInvoiceListmonthly(double AssesseeId, double PremiseId, int Fyear, int monthid, out BrasatiaException.BrasatiaException webexception)
        {
            // The monthly variant adds monthid to the yearly call's arguments. Otherwise it
            // follows the same retry loop and empty-DataSet result.
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);

                    ds = remoteClient.GetInvoiceListmonthly(AssesseeId, PremiseId, Fyear, monthid, out webexception);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        #region "Added for fetching and getting line items"

        /// <summary>
        /// Passes the double ids, year and MonthId unchanged and returns the remote DataSet. When
        /// every attempt fails the result is empty, so callers see no tables in that case.
        /// </summary>
        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);

                    ds = remoteClient.GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, out webexception);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        /// <summary>
        /// MonthId is a string here and Type an int, both forwarded unchanged. Any period format
        /// check is left to the remote side.
        /// </summary>
        public DataSet GetCurrentMonthDataRefund(double AssesseeId, double PremiseId, int Fyear, string MonthId, int Type, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);

                    ds = remoteClient.GetCurrentMonthDataRefund(AssesseeId, PremiseId, Fyear, MonthId, Type, out webexception);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }
        #endregion

        #region "Added for fetching data for 3B"

        /// <summary>
        /// Makes a single attempt with no loop. A Retry answer in the dialog does not call the
        /// remote method again, and any failure returns the empty DataSet.
        /// </summary>
        public DataSet GetComparisonOf3b(double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();


            try
            {
                bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                // On success webexception is replaced by the remote call's out value. On failure
                // the caller keeps the fresh object created above.
                ds = remoteClient.GetComparisonOf3b(AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                remoteClient.CloseClient();
            }
            catch (System.Net.Sockets.SocketException socketExc)
            {
                // result is updated here even though nothing loops on it. A later call's loop sets
                // it again before reading it.
                result = Common.DBNotFoundException(this);
                if (result == DialogResult.Retry)
                {
                    result = DialogResult.OK;
                }
                else
                {
                    Common.SocketException(this);
                }
            }
            catch (Exception exc)
            {
                // Unlike the looping methods, this catch leaves result unchanged.
                DialogResult msgresult = Common.fnShowException(this, exc, "Error");
            }


            return ds;
        }

        /// <summary>
        /// Quarterly counterpart of GetComparisonOf3b, with a string MonthId. It makes a single
        /// attempt in the same way and has no retry loop.
        /// </summary>
        public DataSet GetComparisonOf3bQuterly(double AssesseeId, double PremiseId, int Fyear, string MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();

            try
            {
                bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                ds = remoteClient.GetComparisonOf3bQuterly(AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                remoteClient.CloseClient();
            }
            catch (System.Net.Sockets.SocketException socketExc)
            {
                result = Common.DBNotFoundException(this);
                if (result == DialogResult.Retry)
                {
                    result = DialogResult.OK;
                }
                else
                {
                    Common.SocketException(this);
                }
            }
            catch (Exception exc)
            {
                // An exception other than a socket failure is shown and swallowed, and the empty
                // DataSet is returned.
                DialogResult msgresult = Common.fnShowException(this, exc, "Error");
            }


            return ds;
        }

        #endregion


        //eldabex
        public DataSet GSTR1_GetHSNSummaryData(double AssesseeId, double PremiseId, int Fyear, int MonthId, int ReturnType, out BrasatiaException.BrasatiaException webexception)
        {
            // ReturnType is an int here and goes to the remote call after MonthId. The ids stay
            // typed double.
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {

                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);

                    ds = remoteClient.GSTR1_GetHSNSummaryData(AssesseeId, PremiseId, Fyear, MonthId, ReturnType, out webexception);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        //for deleting the data
        public bool DeleteInvoice(int Month, int Fyear, string ProcName, string FormType, long AssesseeId, long PremiseId, ArrayList LstInvoiceId, string TableName, out BrasatiaException.BrasatiaException webexception, LogTransaction dictionary = null)
        {
            // LstInvoiceId is an untyped ArrayList passed on as is. dictionary defaults to null
            // and goes to the remote call as its last argument, after the out parameter.
            bool retval = false;
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    // The bool result is the remote call's answer. false also comes back when
                    // every attempt threw.
                    retval = remoteClient.DeleteInvoice(Month, Fyear, ProcName, FormType, AssesseeId, PremiseId, LstInvoiceId, TableName, out webexception, dictionary);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return retval;
        }

        /// <summary>
        /// Runs the same select-then-close cycle and retry loop as the other methods, returning the
        /// DataSet created on entry.
        /// </summary>
        public DataSet DeleteInvoiceDS(int Month, int Fyear, string ProcName, string FormType, long AssesseeId, long PremiseId, ArrayList LstInvoiceId, string TableName, out BrasatiaException.BrasatiaException webexception, LogTransaction dictionary = null)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        /// <summary>
        /// FromDate and ToDate are strings forwarded without parsing. ModuleName is a required
        /// parameter that follows the out parameter in both this signature and the remote call.
        /// </summary>
        public DataSet LogReportExcel(string FromDate, string ToDate, int Fyear, int MonthId, long AssesseeId, long PremiseId, out BrasatiaException.BrasatiaException webexception, string ModuleName)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.LogReportExcel(FromDate, ToDate, Fyear, MonthId, AssesseeId, PremiseId, out webexception, ModuleName);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        /// <summary>
        /// Same parameter list and order as LogReportExcel, sent to the deleted-log query instead.
        /// </summary>
        public DataSet LoadDeletedLogData(string FromDate, string ToDate, int Fyear, int MonthId, long AssesseeId, long PremiseId, out BrasatiaException.BrasatiaException webexception, string ModuleName)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.LoadDeletedLogData(FromDate, ToDate, Fyear, MonthId, AssesseeId, PremiseId, out webexception, ModuleName);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        /// <summary>
        /// dictionary is required here, not optional. The remote call takes it before the out
        /// parameter, unlike the order in this signature.
        /// </summary>
        public DataSet DeletePremium(long AssesseeId, long PremiseId, int Fyear, int MonthId, string TableName, out BrasatiaException.BrasatiaException webexception, LogTransaction dictionary)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.DeletePremium(AssesseeId, PremiseId, Fyear, MonthId, TableName, dictionary, out webexception);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    // A socket failure first shows the ExceptionHelper message in a message box
                    // and then the retry dialog, so the user answers two prompts for one failure.
                    System.Windows.Forms.MessageBox.Show(ExceptionHelper.GetExceptionMessage(socketExc), "Message");
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    // The generic catch also shows a message box before fnShowException, so any
                    // other error is reported twice.
                    System.Windows.Forms.MessageBox.Show(ExceptionHelper.GetExceptionMessage(exc));
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        //2017-03-02 Get Data For GSTR1 ELDABEX Validation
        public DataSet GetGSTR1DataELDABEX(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Uses the same two-prompt error handling as DeletePremium. The message box comes
            // before the retry dialog for socket failures and before fnShowException for other
            // errors.
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.GetGSTR1DataELDABEX(AssesseeId, PremiseId, Fyear, MonthId, out webexception);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionHelper.GetExceptionMessage(socketExc), "Message");
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionHelper.GetExceptionMessage(exc));
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        //2017-07-11 Get Data For GSTR1 E Validation
        public DataSet GetGSTR1EData(long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Same arguments and error handling as GetGSTR1DataELDABEX, sent to the E-data query
            // instead.
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.GetGSTR1EData(AssesseeId, PremiseId, Fyear, MonthId, out webexception);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionHelper.GetExceptionMessage(socketExc), "Message");
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionHelper.GetExceptionMessage(exc));
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        //2017-03-03 Get download B2B monthwise
        public DataSet GetDownloadedB2BmonthList(long AssesseeId, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            // Takes only the year as its period and uses the two-prompt error handling seen in
            // DeletePremium.
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {

                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.GetDownloadedB2BmonthList(AssesseeId, PremiseId, Fyear, out webexception);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionHelper.GetExceptionMessage(socketExc), "Message");
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionHelper.GetExceptionMessage(exc));
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        //2017-03-03 Get Data
        public DataSet GetDataSet(long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList AL, out BrasatiaException.BrasatiaException webexception)
        {
            // AL is an untyped ArrayList forwarded unchanged, so its contents and their meaning
            // are decided by the caller and the remote call.
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.GetDataSet(AssesseeId, PremiseId, Fyear, MonthId, AL, out webexception);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionHelper.GetExceptionMessage(socketExc), "Message");
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    System.Windows.Forms.MessageBox.Show(ExceptionHelper.GetExceptionMessage(exc));
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }
        //2017-03-03 Execute Non Query
        public bool ExecuteNonQuery(ArrayList AL, out BrasatiaException.BrasatiaException webexception)
        {
            // Shares the ArrayList argument style of GetDataSet but returns the remote call's
            // bool. It uses the single-prompt error handling.
            bool retval = false;
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    retval = remoteClient.ExecuteNonQuery(AL, out webexception);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return retval;
        }
        //2017-03-03 Get GSTR1 HSN Summary
        public DataSet GSTR1_GetHSNSummaryDataQtrly(long AssesseeId, long PremiseId, int Fyear, string MonthId, int ReturnType, out BrasatiaException.BrasatiaException webexception)
        {
            // Quarterly form of GSTR1_GetHSNSummaryData. Here the ids are long and MonthId is a
            // string, whereas the monthly method uses double ids and an int MonthId.
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.GSTR1_GetHSNSummaryDataQtrly(AssesseeId, PremiseId, Fyear, MonthId, ReturnType, out webexception);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }
        /// <summary>
        /// objReturnType is a ReturnType object passed through as is, unlike the int ReturnType of
        /// the HSN summary methods.
        /// </summary>
        public DataSet GetDataSaleHSNDetails(long Assesseeid, long PremiseId, int Fyear, int MonthId, ReturnType objReturnType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.GetDataSaleHSNDetails(Assesseeid, PremiseId, Fyear, MonthId, objReturnType, out webexception);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }
        /// <summary>
        /// Takes the same arguments as GetDataSaleHSNDetails and sends them to the rate-wise query
        /// instead.
        /// </summary>
        public DataSet GetDataSaleRateWiseDetails(long Assesseeid, long PremiseId, int Fyear, int MonthId, ReturnType objReturnType, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {

                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.GetDataSaleRateWiseDetails(Assesseeid, PremiseId, Fyear, MonthId, objReturnType, out webexception);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }
        //2017-03-03 Verify if already exists
        public DataSet IsInvoiceIdUtilized(long Assesseeid, long PremiseId, int Fyear, int MonthId, ArrayList AL, out BrasatiaException.BrasatiaException webexception)
        {
            // The answer comes back as a DataSet rather than a bool. An empty DataSet therefore
            // means either no rows or that every attempt failed.
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.IsInvoiceIdUtilized(Assesseeid, PremiseId, Fyear, MonthId, AL, out webexception);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        /// <summary>
        /// Carries both the reporting period (Fyear, MonthId) and the invoice's own period
        /// (InvFyear, InvMonth). InvoiceId defaults to 0 and is forwarded after the out parameter.
        /// </summary>
        public DataSet GetInvoiceDataByInum(long Assesseeid, long PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, out BrasatiaException.BrasatiaException webexception, long InvoiceId = 0)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.GetInvoiceDataByInum(Assesseeid, PremiseId, Fyear, MonthId, InvoiceNo, InvFyear, InvMonth, out webexception, InvoiceId);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        /// <summary>
        /// false is returned both for a remote answer of false and when every attempt threw.
        /// </summary>
        public bool IsInumAlreadyExistAmmended(long Assesseeid, long PremiseId, int Fyear, int MonthId, string InvoiceNo, out BrasatiaException.BrasatiaException webexception)
        {
            bool retval = false;
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    retval = remoteClient.IsInumAlreadyExistAmmended(Assesseeid, PremiseId, Fyear, MonthId, InvoiceNo, out webexception);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return retval;
        }
        /// <summary>
        /// Forwards long ids with year and month and returns the remote DataSet unchanged.
        /// </summary>
        public DataSet GetUploadedData(long Assesseeid, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.GetUploadedData(Assesseeid, PremiseId, Fyear, MonthId, out webexception);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        /// <summary>
        /// Like GetInvoiceListConsAmended, the raw remote DataSet goes through fnPrepareGstr2BData
        /// before it is returned.
        /// </summary>
        public DataSet GetDataForAmmend(long Assesseeid, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {

                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    DataSet dsInvData = remoteClient.GetDataForAmmend(Assesseeid, PremiseId, Fyear, MonthId, out webexception);
                    // If the helper throws, ds stays the empty DataSet and the generic catch ends
                    // the loop.
                    ds = bll_UtilFunction.fnPrepareGstr2BData(dsInvData);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        //2014-01-13  Yearly Amended Returns
        public DataSet GetAmmendedListYearly(long Assesseeid, long PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
        {
            // Amended counterpart of GetInvoiceListYearly, with long ids and no month argument.
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.GetAmmendedListYearly(Assesseeid, PremiseId, Fyear, out webexception);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }
        /// <summary>
        /// objComputaionSubGSTR is forwarded as given alongside the single InvoiceId.
        /// </summary>
        public DataSet GetAmendmentFlagByID(long InvoiceId, ComputaionSubGSTR objComputaionSubGSTR, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.GetAmendmentFlagByID(InvoiceId, objComputaionSubGSTR, out webexception);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        /// <summary>
        /// Takes the assessee and premise ids in place of a single invoice id, together with the
        /// same objComputaionSubGSTR argument.
        /// </summary>
        public DataSet GetAmendmentFlagMultiple(long AssesseeId, long PremiseId, ComputaionSubGSTR objComputaionSubGSTR, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.GetAmendmentFlagMultiple(AssesseeId, PremiseId, objComputaionSubGSTR, out webexception);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }

        //2017-01-13 delete Invoice Amend
        public bool DeleteInvoiceAmended(int Month, int Fyear, string ProcName, string FormType, long AssesseeId, long PremiseId, ArrayList LstInvoiceId, ArrayList LstOrgInvoiceId, string TableName, out BrasatiaException.BrasatiaException webexception, LogTransaction dictionary = null)
        {
            // LstInvoiceId and LstOrgInvoiceId are passed in the same order to the remote call.
            // Any pairing between the two lists is left to that call, since nothing here checks
            // their lengths.
            bool retval = false;
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {
                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    retval = remoteClient.DeleteInvoiceAmended(Month, Fyear, ProcName, FormType, AssesseeId, PremiseId, LstInvoiceId, LstOrgInvoiceId, TableName, out webexception, dictionary);
                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return retval;
        }


        //2017-04-09 Get Inv Data For Searching
        public DataSet GetInvoiceDataByInumAmended(long Assesseeid, long PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, out BrasatiaException.BrasatiaException webexception, long InvoiceId = 0)
        {
            // Amended counterpart of GetInvoiceDataByInum, with the same argument order and the
            // same default InvoiceId of 0.
            DataSet ds = new DataSet();
            webexception = BrasatiaException.BrasatiaException.CreateNewException();
            do
            {
                try
                {

                    bool blnclient = remoteClient.SelectItaxClient(bll_UtilFunction.ClientDBName);
                    ds = remoteClient.GetInvoiceDataByInumAmended(Assesseeid, PremiseId, Fyear, MonthId, InvoiceNo, InvFyear, InvMonth, out webexception, InvoiceId);

                    remoteClient.CloseClient();
                    break;
                }
                catch (System.Net.Sockets.SocketException socketExc)
                {
                    result = Common.DBNotFoundException(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.OK;
                    }
                    else
                    {
                        Common.SocketException(this);
                    }
                }
                catch (Exception exc)
                {
                    DialogResult msgresult = Common.fnShowException(this, exc, "Error");
                    result = DialogResult.None;
                }
            } while (result == DialogResult.OK);

            return ds;
        }
    }
}
