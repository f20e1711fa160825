/*
 * Builds purchase-register, debit/credit-note and related rows in memory, sends them to remote
 * services through remoteClient, and fetches DataSets for monthly comparison, approval and
 * settlement screens. To build a row, a caller fills a public Data... entity and calls the
 * matching Add method, which attaches it to the current child row and puts a fresh entity in the
 * field. An Add...Record or ...ToParent method then moves the row into a list and starts an empty
 * one, and an Insert, Update or Delete method sends the list. Each remote method attaches the
 * client database, makes its service calls and detaches, all inside a do-while loop driven by the
 * shared result field. A SocketException asks the user whether to retry, and any other exception
 * shows a message and ends the loop, so the method returns its starting value.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using GSTEntity;
using System.Windows.Forms;
using GSTUtility;
using System.Data;
using System.Net.Sockets;
using Services;
namespace GSTBLL
{
    public partial class GST_PurchageMonthlyComparisonNew_BLL : bll_UtilFunction
    {
        /// <summary>
        /// Shared by every retry loop in the class. A socket error stores the user's answer from
        /// RetryPromptService, any other exception stores DialogResult.None, and each loop's while
        /// test reads it. It starts at the default DialogResult value, None. Every path that
        /// reaches a while test sets it first, and success leaves by break, so a Retry left over
        /// from an earlier call never makes a later call repeat.
        /// </summary>
        DialogResult result;
              
        /// <summary>
        /// Rows for the purchase-register Insert, Update and Delete calls. The R2, plain, 2B and
        /// childobject2 builders all append here, in call order. The Insert and Update methods send
        /// the whole list each time they run.
        /// </summary>
        List<EntityPChild> _GSTPurchageRegisterRecordlistR2 = new List<EntityPChild>();
        /// <summary>
        /// Row being filled by the R2, plain and 2B Add methods. When a record is finished it is
        /// appended to the list and this field is replaced by EmptyEntityRowFactory.CreateChild, so
        /// later Add calls write into a new row instead of one already queued.
        /// </summary>
        EntityPChild childobjectR2 = new EntityPChild();       
       
        /// <summary>
        /// Header entity the caller fills before calling AddGST_2PurchageRegisterMaster. That
        /// method puts a new factory-made instance in this field, so a reference a caller kept to
        /// the old instance no longer matches the field.
        /// </summary>
        public GST_2purchaseregistermaster DataGST_2PurchageRegisterMaster = new GST_2purchaseregistermaster();
        /// <summary>
        /// Item entity used by both AddGST_ItemwisePurchageRegister and AddGSTR2ItemToParent. Each
        /// of them resets it through Itemwise2RegisterFactory after use.
        /// </summary>
        public GST_2itemwisepurchaseregister DataGST_2ItemwisepurchaseRegister = new GST_2itemwisepurchaseregister();
        /// <summary>
        /// Header counterpart for the _Rep register. AddGST_2PurchageRegisterMaster_Rep attaches it
        /// to childobjectR2 and then resets it through PurchaseRegisterMasterRepFactory.
        /// </summary>
        public GST_2PurchaseRegisterMaster_Rep Data_GST_2PurchaseRegisterMaster_Rep = new GST_2PurchaseRegisterMaster_Rep();
        /// <summary>
        /// Item counterpart for the _Rep register, reset through ItemwisePurchaseRegisterRepFactory
        /// after each AddGST_ItemwisePurchageRegister_Rep call.
        /// </summary>
        public GST_2ItemwisePurchaseRegister_Rep Data_GST_2ItemwisePurchaseRegister_Rep = new GST_2ItemwisePurchaseRegister_Rep();

        /// <summary>
        /// Second row under construction, touched only by AddGST_PurchageRegisterMaster2 and
        /// AddPurchageRegisterRecord2. Its finished rows go into the same list as the childobjectR2
        /// rows.
        /// </summary>
        EntityPChild childobject2 = new EntityPChild();
        /// <summary>
        /// Has no initializer, so it is null until a caller assigns it. Once
        /// AddGST_PurchageRegisterMaster2 has run, it holds an instance from
        /// PurchaseRegisterMaster2Factory.
        /// </summary>
        public GST_2purchaseregistermaster DataGST_2purchaseregistermaster;
        /// <summary>
        /// Also null until assigned. After each AddGST_ItemwisePurchageRegister2 call it holds a
        /// new instance from Itemwise2RegisterFactory.
        /// </summary>
        public GST_2itemwisepurchaseregister DataGST_2itemwisepurchaseregister;
        
 
        /// <summary>
        /// Returns the list object itself, not a copy, so a caller that changes it changes what the
        /// Insert, Update and Delete methods send. The batch loops call this again on each pass to
        /// read the current Count.
        /// </summary>
        public List<EntityPChild> getPurchaseRegisterRecordR2()
        {
            return _GSTPurchageRegisterRecordlistR2;
        }

       
        /// <summary>
        /// Attaches the filled header to the current row and puts a new entity in the field. It has
        /// to run before AddPurchageRegisterRecord, because once that method swaps in an empty row,
        /// a later header goes to the next row instead.
        /// </summary>
        public void AddGST_2PurchageRegisterMaster()
        {
            EntityMapper.AppendToXml(childobjectR2, DataGST_2PurchageRegisterMaster);
            DataGST_2PurchageRegisterMaster = PurchaseRegisterMaster2Factory.createEntityPurchaserRegisterMaster2();
        }
        /// <summary>
        /// Attaches the filled item to the entity that EntityIdResolver.Resolve returns for the
        /// current row, not to the row itself as the header methods do. The field is replaced after
        /// every call, so each call hands over a distinct item object.
        /// </summary>
        public void AddGST_ItemwisePurchageRegister()
        {
            ChildEntityAdder.AppendTourXml((EntityIdResolver.Resolve(childobjectR2)), DataGST_2ItemwisepurchaseRegister);
            DataGST_2ItemwisepurchaseRegister = Itemwise2RegisterFactory.createItemwisepurchaseRegister();
        }

        /// <summary>
        /// Header step for the _Rep register on childobjectR2. Like the non-_Rep header method, it
        /// has to come before the record step to land on the same row.
        /// </summary>
        public void AddGST_2PurchageRegisterMaster_Rep()
        {
            EntityMapper.AppendToXml(childobjectR2, Data_GST_2PurchaseRegisterMaster_Rep);
            Data_GST_2PurchaseRegisterMaster_Rep = PurchaseRegisterMasterRepFactory.createEntityPurchaserRegisterMaster2_rep();
        }
        /// <summary>
        /// Item step for the _Rep register. It uses the same Resolve-then-AppendTourXml route as
        /// AddGST_ItemwisePurchageRegister and resets the field with its own factory.
        /// </summary>
        public void AddGST_ItemwisePurchageRegister_Rep()
        {
            ChildEntityAdder.AppendTourXml((EntityIdResolver.Resolve(childobjectR2)), Data_GST_2ItemwisePurchaseRegister_Rep);
            Data_GST_2ItemwisePurchaseRegister_Rep = ItemwisePurchaseRegisterRepFactory.createItemwisepurchaseRegister_rep();
        }


        /// <summary>
        /// Finishes the current row by appending it to the purchase-register list, then starts an
        /// empty row. Any header or item added after this call belongs to the next record.
        /// </summary>
        public void AddPurchageRegisterRecord()
        {
            ListAppender.Append(_GSTPurchageRegisterRecordlistR2, childobjectR2);           
            childobjectR2 = EmptyEntityRowFactory.CreateChild();
        }

        /// <summary>
        /// Does the item step and the record step in one call. The item goes through
        /// EntityMapper.AppendToXml, the call the header methods use, rather than ChildEntityAdder.
        /// Headers for this row have to be added before this call, because the row is queued and
        /// replaced at the end.
        /// </summary>
        public void AddGSTR2ItemToParent()
        {           
            EntityMapper.AppendToXml(childobjectR2, DataGST_2ItemwisepurchaseRegister);
            DataGST_2ItemwisepurchaseRegister = Itemwise2RegisterFactory.createItemwisepurchaseRegister();
            ListAppender.Append(_GSTPurchageRegisterRecordlistR2, childobjectR2);
            childobjectR2 = EmptyEntityRowFactory.CreateChild();
        }

        /// <summary>
        /// Sends _GSTPurchageRegisterRecordlistR2 by one of three paths, chosen by the module
        /// description. A match with SqlServerKind.Name sends slices through InvoiceSaver, and
        /// OracleKind.Name sends the whole list through the same InvoiceSaver call. Any other value
        /// serializes the list for InvoiceSaverById. The method returns the last service result, or
        /// false when no call returns.
        /// </summary>
        public bool InsertGST2PurchageRegister(out WebtelException.WebtelException webexception)
        {
            bool rlbrow = false;
            webexception = new WebtelException.WebtelException();
            // j is kept outside the retry loop so a retry resumes after the batches already sent.
            int j = 0;
            do
            {
                try
                {
                    // The description is compared with SqlServerKind.Name first and is fetched
                    // again for the Oracle test, so an attempt that falls to the Oracle or
                    // byte-array path calls GetAppModuleDescription twice.
                    if (bllcommondata.GetAppModuleDescription(AppModule.RelID) == SqlServerKind.Name)
                    {
                        // Attach comes before the first slice and detach after the loop ends, so
                        // every slice sent in one attempt goes through the same attached client
                        // database.
                        bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                        const int noofTimesloop = 1;
                        const int noofRecordtoInsert = 400;

                        // i starts at the number of 400-row slices that j already covers, rounded
                        // up: (0 + 399) / 400 = 0 for a fresh call. Each pass sends rows j through
                        // j + count - 1.
                        for (int i = (j + noofRecordtoInsert - 1) / noofRecordtoInsert; i < noofTimesloop; i++)
                        {
                            int count;
                            // The batch size is whatever is left after i full batches, capped at
                            // noofRecordtoInsert. With noofTimesloop at 1, only the pass with i =
                            // 0 runs, so j starts at 0; once that batch is sent, a retry
                            // runs no pass.
                            if ((getPurchaseRegisterRecordR2().ToArray().Count() - i * noofRecordtoInsert) > noofRecordtoInsert)
                            {
                                count = noofRecordtoInsert;
                            }
                            else if ((getPurchaseRegisterRecordR2().ToArray().Count() - i * noofRecordtoInsert) <= noofRecordtoInsert)
                            {
                                // No rows left from index i * 400, for example an empty list on
                                // the first pass, ends the loop before any call is made. rlbrow
                                // then stays false.
                                if ((getPurchaseRegisterRecordR2().ToArray().Count() - i * noofRecordtoInsert) <= 0)
                                {
                                    break;
                                }
                                else
                                {
                                    // The remaining rows fit in one slice, so count takes all of
                                    // them. With 250 rows, count is 250 and rows 0 to 249 go in a
                                    // single call.
                                    count = getPurchaseRegisterRecordR2().ToArray().Count() - i * noofRecordtoInsert;
                                }
                            }
                            else
                            {
                                break;
                            }
                            // ListPager.GetRange gets the start index j and the slice length. j
                            // moves forward only after the call returns, so a SocketException
                            // during the call leaves j at the slice start, and a retry works out i
                            // = 0 again and sends the same rows.
                            rlbrow = InvoiceSaver.InsertRecord(remoteClient, ListPager.GetRange(_GSTPurchageRegisterRecordlistR2, j, count), ref webexception);
                            j = j + count;
                        }
                        // Reached after the for loop ends by running out of passes or by break.
                        // Either way, the detach happens once per attempt that gets this far.
                        ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                    }
                    else if (bllcommondata.GetAppModuleDescription(AppModule.RelID) == OracleKind.Name)
                    {
                        bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                        // The Oracle path sends the whole list in one InvoiceSaver call without
                        // slicing, so j plays no part here.
                        rlbrow = InvoiceSaver.InsertRecord(remoteClient, _GSTPurchageRegisterRecordlistR2, ref webexception);
                        ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                    }
                    else
                    {
                        bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                        // Every other module kind sends the list as one byte array built by
                        // EntityListSerializer.Obj2ByteArr, using InvoiceSaverById instead of
                        // InvoiceSaver.
                        byte[] arr = EntityListSerializer.Obj2ByteArr(_GSTPurchageRegisterRecordlistR2);
                        rlbrow = InvoiceSaverById.InsertRecord(remoteClient, arr, ref webexception);
                        ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                    }
                }
                catch (SocketException ex)
                {
                    // ConnectionErrorMsg returns the user's choice. Storing it in the shared field
                    // is what lets the while test run the attempt again when that choice is Retry.
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        // Any other choice shows the connection error and leaves that non-Retry
                        // value in result. The continue below then reaches the while test and ends
                        // the loop with rlbrow as the last call left it.
                        NetworkErrorHandler.ShowConnectionError(this);
                    }

                    // In a do-while, continue jumps to the condition instead of the top of the
                    // body, so the body runs again only when result is Retry.
                    continue;
                }
                catch (Exception ex)
                {
                    // Any exception other than a socket error shows a message built from
                    // CONSQLNativeErrorMgs and never retries. The return value stays whatever
                    // rlbrow held when the exception was thrown.
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLNativeErrorMgs);
                    result = DialogResult.None;
                    // result is reset, so the while test ends the loop even if an earlier retry
                    // had left Retry in it.
                    continue;
                }
                // Reached only when the try block finishes without an exception. It leaves the
                // loop no matter what result holds, so a Retry stored by an earlier failed attempt
                // does not cause another pass.
                break;
            }
            while (result == DialogResult.Retry);
            return rlbrow;
        }

        /// <summary>
        /// Fetches the monthly purchase comparison from MonthlyPurchaseComparer for one assessee,
        /// premise, financial year and month. nilexempt, Carry2AData, Carry2ADate and inEligiblePrd
        /// are forwarded unchanged in that order. When an exception ends the attempt, the caller
        /// gets the empty DataSet created below, not null.
        /// </summary>
        public DataSet GetInvoiceListForComp(double AssesseeId, double PremiseId, int Fyear, int MonthId, int nilexempt, int Carry2AData, int Carry2ADate, int inEligiblePrd, ref WebtelException.WebtelException webexception)
        {
            DataSet dset = new DataSet();
            // webexception is a ref parameter, but it gets a new instance here, so the object the
            // caller passed in is dropped. The caller ends up holding this new object, which is
            // then handed by ref to the service call.
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName); 
                    // On success, the reader's DataSet replaces the empty one. A retry after a
                    // socket error calls the reader again with the same arguments.
                    dset = MonthlyPurchaseComparer.MonthlyPurchaseComp(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, nilexempt, Carry2AData, Carry2ADate, inEligiblePrd, ref webexception);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }

                    continue;
                }
                catch (Exception ex)
                {
                    // Reads share the CONSQL51Mgs message with GetInvoiceListForCompItem, and no
                    // exception other than a socket error is retried.
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.consql51Mgs);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return dset;
        }


        /// <summary>
        /// Item-level counterpart of GetInvoiceListForComp, read through
        /// MonthlyPurchaseItemComparer. Here webexception comes before Carry2AData and Carry2ADate,
        /// and there is no nilexempt or inEligiblePrd, so positional callers have to follow this
        /// order.
        /// </summary>
        public DataSet GetInvoiceListForCompItem(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception,int Carry2AData, int Carry2ADate)
        {            
            DataSet dset = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    dset = MonthlyPurchaseItemComparer.GetItemComparison(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception,Carry2AData, Carry2ADate);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }

                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.consql51Mgs);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return dset;
        }
                        
        /// <summary>
        /// Reads settled invoices for the period through SettledInvoiceReader and passes IsForm2B
        /// through unchanged. If an exception ends the attempt, it returns the empty DataSet and
        /// shows the CONSQLAddInvToSet message.
        /// </summary>
        public DataSet GetSettledInvoices(double AssesseeId, double PremiseId, int Fyear, int MonthId,int IsForm2B, ref WebtelException.WebtelException webexception)
        {
            DataSet dset = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    dset = SettledInvoiceReader.GetSettledInvoices(remoteClient, AssesseeId, PremiseId, Fyear, MonthId,IsForm2B, ref webexception);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }

                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLAddInvToSet);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return dset;
        }
       
        /// <summary>
        /// Serializes the whole purchase-register list and sends it to InvoiceUpdater.UpdateRecord
        /// in one call, with no slicing whatever the module kind. It returns the service result, or
        /// false when an exception ends the attempt.
        /// </summary>
        public bool UpdatePurchaseRegister(out WebtelException.WebtelException webexception)
        {
            bool rlbrow = false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                        // Serialization runs before the attach, so an exception from Obj2ByteArr
                        // skips both attach and detach. A retry serializes the list again from its
                        // current contents.
                        byte[] arr = EntityListSerializer.Obj2ByteArr(_GSTPurchageRegisterRecordlistR2);
                        bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                        rlbrow = InvoiceUpdater.UpdateRecord(remoteClient, arr, ref webexception);      
                        ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }

                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLPurchsaeUpdate);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return rlbrow;
        }
       
        /// <summary>
        /// Deletes by invoice Id alone through InvoiceDeleter. Unlike DeletePurchaseRegister(long),
        /// it sends neither the record list nor any entity and runs no refresh calls before the
        /// service call.
        /// </summary>
        public bool DeletePurchaseRegisterByInvoiceId(long Id, out WebtelException.WebtelException webexception)
        {
            bool rlbrow = false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    rlbrow = InvoiceDeleter.DeleteByInvoiceId(remoteClient, Id, ref webexception);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLPurchaseDelete);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return rlbrow;
        }
                
        /// <summary>
        /// Entities for the plain purchase register. They are built on childobjectR2 and queued
        /// into the same list as the R2 and 2B rows.
        /// </summary>
        public GST_PurchageRegisterMaster DataGST_PurchageRegisterMaster = new GST_PurchageRegisterMaster();
        public GST_ItemwisePurchageRegister DataGST_ItemwisePurchageRegister = new GST_ItemwisePurchageRegister();

        /// <summary>
        /// Header step for the plain register. The field is reset with new instead of a factory,
        /// unlike the R2 header methods.
        /// </summary>
        public void AddGST_PurchageRegisterMaster()
        {
            EntityMapper.AppendToXml(childobjectR2, DataGST_PurchageRegisterMaster);            
            DataGST_PurchageRegisterMaster = new GST_PurchageRegisterMaster();            
        }
        
        /// <summary>
        /// Item and record step for the plain register, the counterpart of AddGSTR2ItemToParent for
        /// GST_ItemwisePurchageRegister entities. It resets the item through
        /// ItemwisePurchageRegisterFactory.
        /// </summary>
        public void AddItemToParent()
        {
            EntityMapper.AppendToXml(childobjectR2, DataGST_ItemwisePurchageRegister);            
            DataGST_ItemwisePurchageRegister = ItemwisePurchageRegisterFactory.createItemwisePurchageRegister();

            ListAppender.Append(_GSTPurchageRegisterRecordlistR2, childobjectR2);
            childobjectR2 = EmptyEntityRowFactory.CreateChild();
        }

        /// <summary>
        /// Writes into childobject2, not childobjectR2, so the row it builds is moved into the list
        /// only by AddPurchageRegisterRecord2. Whatever DataGST_2purchaseregistermaster holds at
        /// the first call is passed as is, because the field starts out unassigned.
        /// </summary>
        public void AddGST_PurchageRegisterMaster2()
        {
            EntityMapper.AppendToXml(childobject2, DataGST_2purchaseregistermaster);
            DataGST_2purchaseregistermaster = PurchaseRegisterMaster2Factory.createEntityPurchaserRegisterMaster2();
        }

        /// <summary>
        /// After each call, DataGST_2itemwisepurchaseregister is replaced through
        /// Itemwise2RegisterFactory, so the next call starts from a fresh item object.
        /// </summary>
        public void AddGST_ItemwisePurchageRegister2()
        {
            ChildEntityAdder.AppendTourXml((EntityIdResolver.Resolve(childobjectR2)), DataGST_2itemwisepurchaseregister);
            DataGST_2itemwisepurchaseregister = Itemwise2RegisterFactory.createItemwisepurchaseRegister();
        }

        /// <summary>
        /// Moves the childobject2 row into the shared purchase-register list and starts a new row.
        /// Rows from this builder and the childobjectR2 builders sit in the same list, in the order
        /// they were queued.
        /// </summary>
        public void AddPurchageRegisterRecord2()
        {
            ListAppender.Append(_GSTPurchageRegisterRecordlistR2, childobject2);
            childobject2 = EmptyEntityRowFactory.CreateChild();
        }

        /// <summary>
        /// Sends the purchase-register list by one of two paths. When the module description equals
        /// OracleKind.Name, it goes in slices of up to 400 rows through PurchaseRegisterSaver.
        /// Otherwise it goes as one serialized byte array through PurchaseRegisterBytesSaver.
        /// </summary>
        public bool InsertPurchageRegister(out WebtelException.WebtelException webexception)
        {
            bool rlbrow = false;
            webexception = new WebtelException.WebtelException();
            // j is kept outside the retry loop so a retry resumes after the batches already sent.
            int j = 0;
            do
            {
                try
                {
                    if (bllcommondata.GetAppModuleDescription(AppModule.RelID) == OracleKind.Name)
                    {
                        bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                        const int noofRecordtoInsert = 400;
                        // One more pass than whole slices, so a partial tail gets its own pass.
                        // 1000 rows give 1000 / 400 + 1 = 3 passes of 400, 400 and 200. 800 rows
                        // also give 3, and the third pass finds nothing left and breaks. An empty
                        // list gives a single pass that breaks at once.
                        int noofTimesloop = getPurchaseRegisterRecordR2().Count / noofRecordtoInsert + 1;

                        // After a socket error with j = 400, a retry starts at i = (400 + 399) /
                        // 400 = 1, so the first slice is not sent a second time.
                        for (int i = (j + noofRecordtoInsert - 1) / noofRecordtoInsert; i < noofTimesloop; i++)
                        {
                            // Rows not covered by the first i full slices. Zero or less means the
                            // list is used up. With 1000 rows and i = 2, remaining is 200.
                            int remaining = getPurchaseRegisterRecordR2().Count - i * noofRecordtoInsert;
                            int count;
                            if (remaining > noofRecordtoInsert)
                            {
                                count = noofRecordtoInsert;
                            }
                            else if (remaining <= 0)
                            {
                                // An empty list breaks here on the first pass. No call is made,
                                // the detach still runs, and the method returns false.
                                break;
                            }
                            else
                            {
                                count = remaining;
                            }
                            // Each call overwrites rlbrow, and a failed batch ends the loop, so the
                            // method returns the result of the last batch sent.
                            rlbrow = PurchaseRegisterSaver.InsertRecord(remoteClient, ListPager.GetRange(_GSTPurchageRegisterRecordlistR2, j, count), ref webexception);
                            // A false result stops the loop without an exception, so the retry
                            // loop is never entered for it. j stays at the start of that slice,
                            // and later slices are not sent.
                            if (!rlbrow)
                                break;
                            // j only moves after a slice succeeds, so it always indexes the first
                            // row not yet accepted by PurchaseRegisterSaver.
                            j = j + count;
                        }
                        ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                    }
                    else
                    {
                        // Every other module kind serializes before attaching, as
                        // UpdatePurchaseRegister does, and sends the list in one call.
                        byte[] arr = EntityListSerializer.Obj2ByteArr(_GSTPurchageRegisterRecordlistR2);
                        bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                        rlbrow = PurchaseRegisterBytesSaver.InsertRecord(remoteClient, arr, ref webexception);
                        ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                    }
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLNativeErrorMgs);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return rlbrow;
        }
       
        /// <summary>
        /// Marks DataGST_PurchageRegisterMaster for deletion by Id, runs three refresh calls on
        /// this object, and then sends the serialized purchase-register list to
        /// PurchaseRegisterDeleter. Id itself goes only to DeleteRowId. The service receives the
        /// list bytes.
        /// </summary>
        public bool DeletePurchaseRegister(long Id, out WebtelException.WebtelException webexception)
        {
            bool rlbrow = false;
            webexception = new WebtelException.WebtelException();

            do
            {
                try
                {
                    // These steps are inside the try, so a Retry after a socket error runs
                    // DeleteRowId, the DeleteRow assignment and the three refresh calls again
                    // before the next send.
                    DataGST_PurchageRegisterMaster.DeleteRowId(Id);
                    DataGST_PurchageRegisterMaster.DeleteRow = 1;                    
                    Marker032.Refresh(this);
                    AutoFetchHandler.InvoiceListAfterFormSave(this);
                    ALLISD.swatchallisdrecordsaddordelete(this);
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    // The list is serialized after the refresh calls, so the bytes reflect the
                    // list as those calls leave it.
                    byte[] arr = EntityListSerializer.Obj2ByteArr(_GSTPurchageRegisterRecordlistR2);
                    rlbrow = PurchaseRegisterDeleter.DeleteRecords(remoteClient, arr, ref webexception);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLDeletePurchase);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return rlbrow;
        }

        /// <summary>
        /// Removes all purchase-register rows through PurchaseRegisterClearer.DeleteAll. No id or list is sent.
        /// </summary>
        public bool DeletePurchaseRegister(out WebtelException.WebtelException webexception)
        {
            bool rlbrow = false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    rlbrow = PurchaseRegisterClearer.DeleteAll(remoteClient, ref webexception);      
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }

                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLDEPurchase);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return rlbrow;
        }

        
        /// <summary>
        /// Reads the monthly approval list through MonthlyApprovalListReader, forwarding formType,
        /// IsISD, Carry2AData and Carry2ADate in that order. The CONSQLPComdb error message is
        /// shared with the 2A-for-2B, approval-item and 2B invoice readers.
        /// </summary>
        public DataSet GetInvoiceListForApproval(double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD,int Carry2AData, int Carry2ADate, ref WebtelException.WebtelException webexception)
        {
            DataSet dset = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    dset = MonthlyApprovalListReader.GetList(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, Carry2AData, Carry2ADate, ref webexception);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }

                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLPComdb);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return dset;
        }

        /// <summary>
        /// Takes only the period keys, with no form type, ISD or carry values, and reads through
        /// Gstr2AListFor2BReader. If an exception ends the attempt, it returns the empty DataSet.
        /// </summary>
        public DataSet GetGSTR2AInvoicelistFor2B(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        { 
            DataSet dset = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    dset = Gstr2AListFor2BReader.GetList(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }

                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLPComdb);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return dset;
        }

        /// <summary>
        /// Item-level counterpart of GetInvoiceListForApproval. As in the other item readers,
        /// webexception comes before Carry2AData and Carry2ADate here.
        /// </summary>
        public DataSet GetInvoiceListForApprovalItem(double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, ref WebtelException.WebtelException webexception, int Carry2AData, int Carry2ADate)
        {
            DataSet dset = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    dset = MonthlyApprovalItemReader.GetListDetails(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, ref webexception, Carry2AData, Carry2ADate);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }

                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLPComdb);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return dset;
        }

        /// <summary>
        /// Reads settled 2A invoices filtered by formType and IsISD, not by the single IsForm2B
        /// value that GetSettledInvoices takes. Both show the CONSQLAddInvToSet message on error.
        /// </summary>
        public DataSet GetGSTR2ASettledInvoices(double AssesseeId, double PremiseId, int Fyear, int MonthId,int formType,int IsISD, ref WebtelException.WebtelException webexception)
        {
            DataSet dset = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    dset = Gstr2ASettledInvoiceReader.GetSettledInvoices(remoteClient, AssesseeId, PremiseId, Fyear, MonthId,formType,IsISD, ref webexception);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLAddInvToSet);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return dset;
        }

           
        /// <summary>
        /// Separate list and row for debit and credit notes. The three debit/credit Add methods
        /// below fill them, and InsertDbCrPurchaseRegister and UpdateDbCrPurchaseRegister send the
        /// list, so these rows never mix with purchase-register rows.
        /// </summary>
        List<EntityPChild> _GSTDebitCreditPurchageRegisterRecordlist = new List<EntityPChild>();
        EntityPChild childobject = new EntityPChild();
              
        /// <summary>
        /// Header and detail entities the caller fills before the matching Add call. Each is
        /// replaced after use, by GstMasterFactory and by GstDetailsFactory.
        /// </summary>
        public GST_DbCrPurchaseMaster DataGST_DbCrPurchaseMaster = new GST_DbCrPurchaseMaster();
        public GST_DbCrPurchaseDetails DataGST_DbCrPurchaseDetails = new GST_DbCrPurchaseDetails();
        
        /// <summary>
        /// Header step for the debit/credit row on childobject. It has to come before
        /// AddDebitCreditNoteRegisterRecord to be part of the row that gets queued.
        /// </summary>
        public void AddGST_DebitCreditNoteRegisterMaster()
        {
            EntityMapper.AppendToXml(childobject, DataGST_DbCrPurchaseMaster);
            DataGST_DbCrPurchaseMaster = GstMasterFactory.createEntityDebitCreditPurchaserRegisterMaster();
        }

        /// <summary>
        /// Detail step. The detail goes to the entity EntityIdResolver.Resolve returns for
        /// childobject, the same route the purchase item methods use.
        /// </summary>
        public void AddGST_DebitCreditNoteDetails()
        {
            ChildEntityAdder.AppendTourXml((EntityIdResolver.Resolve(childobject)), DataGST_DbCrPurchaseDetails);
            DataGST_DbCrPurchaseDetails = GstDetailsFactory.CreateDetails();
        }
       
        /// <summary>
        /// Queues the debit/credit row and starts an empty one, so header and detail calls made
        /// after this build the next note.
        /// </summary>
        public void AddDebitCreditNoteRegisterRecord()
        {
            ListAppender.Append(_GSTDebitCreditPurchageRegisterRecordlist, childobject);
            childobject = EmptyEntityRowFactory.CreateChild();
        }

        /// <summary>
        /// Serializes the whole debit/credit list and sends it through DebitCreditNoteSaver in one
        /// call. Any exception other than a socket error shows the CheckMasterTables message, and
        /// the method returns false.
        /// </summary>
        public bool InsertDbCrPurchaseRegister(out WebtelException.WebtelException webexception)
        {
            bool rlbrow = false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    byte[] arr = EntityListSerializer.Obj2ByteArr(_GSTDebitCreditPurchageRegisterRecordlist);
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    rlbrow = DebitCreditNoteSaver.InsertRecord(remoteClient, arr, ref webexception);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CheckMasterTables);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return rlbrow;
        }


        /// <summary>
        /// Removes all debit/credit-note rows through DebitCreditNoteClearer.DeleteAll.
        /// </summary>
        public bool DeleteCreditDebitNoteRegister(out WebtelException.WebtelException webexception)
        {
            bool rlbrow = false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    rlbrow = DebitCreditNoteClearer.DeleteAll(remoteClient, ref webexception);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CheckMasterTables);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return rlbrow;
        }

        /// <summary>
        /// Reads debit/credit data for a single InvoiceId through PurchaseDebitCreditReader. Every
        /// other reader in this class is keyed by assessee, premise and period instead.
        /// </summary>
        public DataSet GetPurchageDrCrData(long InvoiceId, ref WebtelException.WebtelException webexception)
        {
            DataSet dset = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    dset = PurchaseDebitCreditReader.GetData(remoteClient, InvoiceId, ref webexception);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CheckMasterTables);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return dset;
        }


        /// <summary>
        /// Takes IsISD but no formType or carry values, unlike GetGSTR2ADbCrList below, and reads
        /// through DebitCreditApprovalListReader.getListPCmpMDb.
        /// </summary>
        public DataSet GetGSTR2ADbCrListForApproval(double AssesseeId, double PremiseId, int Fyear, int Monthid, int IsISD, ref WebtelException.WebtelException webexception)
        {
            DataSet dset = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    dset = DebitCreditApprovalListReader.getListPCmpMDb(remoteClient, AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref webexception);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLGetInvAppr);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return dset;
        }

        /// <summary>
        /// Reads through MonthlyDebitCreditListReader.getListPCmpMDbApproval, forwarding formType,
        /// IsISD and both Carry2A values before webexception. It shares the CONSQLGetInvAppr
        /// message with the other debit/credit list readers.
        /// </summary>
        public DataSet GetGSTR2ADbCrList(double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType, int IsISD, int Carry2AData, int Carry2ADate, ref WebtelException.WebtelException webexception)
        {
            DataSet dset = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    dset = MonthlyDebitCreditListReader.getListPCmpMDbApproval(remoteClient, AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, Carry2AData, Carry2ADate, ref webexception);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {                  
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLGetInvAppr);                    
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return dset;
        }

        /// <summary>
        /// Item-level counterpart of GetGSTR2ADbCrList, with webexception placed before Carry2AData
        /// and Carry2ADate.
        /// </summary>
        public DataSet GetGSTR2ADbCrListItem(double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref WebtelException.WebtelException webexception, int Carry2AData, int Carry2ADate)
        {
            DataSet dset = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    dset = MonthlyDebitCreditItemReader.getListPCmpMDbDetails(remoteClient, AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, ref webexception, Carry2AData, Carry2ADate);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLGetInvAppr);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return dset;
        }
              
        
        /// <summary>
        /// Sends the same serialized debit/credit list that InsertDbCrPurchaseRegister sends, but
        /// to DebitCreditNoteModifier.ModifyRecord. Rows queued since the last send are included
        /// because the list is read as it stands.
        /// </summary>
        public bool UpdateDbCrPurchaseRegister(out WebtelException.WebtelException webexception)
        {
            bool rlbrow = false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    byte[] arr = EntityListSerializer.Obj2ByteArr(_GSTDebitCreditPurchageRegisterRecordlist);
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    rlbrow = DebitCreditNoteModifier.ModifyRecord(remoteClient, arr, ref webexception);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }

                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CheckMasterTables);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return rlbrow;
        }

        /// <summary>
        /// Takes long AssesseeId and PremiseId where most readers take double, so callers holding
        /// double values need an explicit cast to call it.
        /// </summary>
        public DataSet GetGSTR2ASettledNotes(long AssesseeId, long PremiseId, int Fyear, int Monthid,int formType,int IsISD, ref WebtelException.WebtelException webexception)
        {
            DataSet dset = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    dset = SettledNoteReader.GetSettledNotes(remoteClient, AssesseeId, PremiseId, Fyear, Monthid,formType,IsISD, ref webexception);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, ".");
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return dset;
        }


        /// <summary>
        /// Returns the bool from CfsDataReader.GetCFSData. False covers both a false answer from
        /// the reader and an attempt ended by an exception, so the return value alone cannot tell
        /// them apart.
        /// </summary>
        public bool GetCFSData(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            bool IsCFSAvail = false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    IsCFSAvail = CfsDataReader.GetCFSData(remoteClient, AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, ".");
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return IsCFSAvail;
        }
                                              
        /// <summary>
        /// Entities for the GST2, _dup, 2A and dump debit/credit builders. The Add methods below
        /// attach them to childobject1 and reset each one with new.
        /// </summary>
        public GST2_DbCrPurchaseRegister DataGST2_DbCrPurchaseMaster = new GST2_DbCrPurchaseRegister();
        public GST2_DbCrPurchaseDetails DataGST2_DbCrPurchaseDetails = new GST2_DbCrPurchaseDetails();
        public GST2_DbCrPurchaseRegister_dup DataGST2_DbCrPurchaseRegister_dup = new GST2_DbCrPurchaseRegister_dup();
        public GST2_DbCrPurchaseDetails_dup DataGST2_DbCrPurchaseDetails_dup = new GST2_DbCrPurchaseDetails_dup();
        public GST_DbCrPurchaseMaster Data_GST_DbCrPurchaseMaster = new GST_DbCrPurchaseMaster();
        public GST_DbCrPurchaseDetails Data_GST_DbCrPurchaseDetails = new GST_DbCrPurchaseDetails();
               
        public GST_2DbCrPurchaseRegister_Dump Data_GST_2DbCrPurchaseRegister_Dump = new GST_2DbCrPurchaseRegister_Dump();
        public GST_2DbCrPurchaseDetails_Dump Data_GST_2DbCrPurchaseDetails_Dump = new GST_2DbCrPurchaseDetails_Dump();

        /// <summary>
        /// Third list and row. The _dup, 2A and dump Add methods write into childobject1, and
        /// Insert serializes this list.
        /// </summary>
        List<EntityPChild> _GSTDebitCreditPurchageRegisterRecordlist1 = new List<EntityPChild>();
        EntityPChild childobject1 = new EntityPChild();

        /// <summary>
        /// Header step for the _dup register on childobject1. It attaches through
        /// EntityMapper.AppendToXml like the other header methods.
        /// </summary>
        public void AddGST_DebitCreditNoteRegister_dup()
        {
            EntityMapper.AppendToXml(childobject1, DataGST2_DbCrPurchaseRegister_dup);
            DataGST2_DbCrPurchaseRegister_dup = new GST2_DbCrPurchaseRegister_dup();
        }

        /// <summary>
        /// Detail step for the _dup register. It attaches to the entity Resolve returns for
        /// childobject1 and then resets the field.
        /// </summary>
        public void AddGST_DebitCreditNoteDetails_dup()
        {
            ChildEntityAdder.AppendTourXml((EntityIdResolver.Resolve(childobject1)), DataGST2_DbCrPurchaseDetails_dup);
            DataGST2_DbCrPurchaseDetails_dup = new GST2_DbCrPurchaseDetails_dup();
        }

        /// <summary>
        /// Detail step using the GST_DbCrPurchaseDetails type, but on childobject1 and the Data_
        /// field, kept apart from the childobject row and its DataGST_DbCrPurchaseDetails field.
        /// </summary>
        public void AddGST2A_DrCrNoteDetails()
        {
            ChildEntityAdder.AppendTourXml((EntityIdResolver.Resolve(childobject1)), Data_GST_DbCrPurchaseDetails);
            Data_GST_DbCrPurchaseDetails = new GST_DbCrPurchaseDetails();
        }

        /// <summary>
        /// Header step using the GST_DbCrPurchaseMaster type on childobject1. It resets with new,
        /// where AddGST_DebitCreditNoteRegisterMaster uses GstMasterFactory.
        /// </summary>
        public void AddGST2ADrCrNoteMaster()
        {
            EntityMapper.AppendToXml(childobject1, Data_GST_DbCrPurchaseMaster);
            Data_GST_DbCrPurchaseMaster = new GST_DbCrPurchaseMaster();
        }

        /// <summary>
        /// Detail step for the dump register on childobject1.
        /// </summary>
        public void AddGST2_DrCrNoteDetailsDump()
        {
            ChildEntityAdder.AppendTourXml((EntityIdResolver.Resolve(childobject1)), Data_GST_2DbCrPurchaseDetails_Dump);
            Data_GST_2DbCrPurchaseDetails_Dump = new GST_2DbCrPurchaseDetails_Dump();
        }

        /// <summary>
        /// Header step for the dump register on childobject1.
        /// </summary>
        public void AddGST2ADrCrNoteMasterDump()
        {
            EntityMapper.AppendToXml(childobject1, Data_GST_2DbCrPurchaseRegister_Dump);
            Data_GST_2DbCrPurchaseRegister_Dump = new GST_2DbCrPurchaseRegister_Dump();
        }

        /// <summary>
        /// Serializes _GSTDebitCreditPurchageRegisterRecordlist1 and sends it through RegisterSaver
        /// in one call. Despite its general name, the only list this method sends is that one.
        /// </summary>
        public bool Insert(out WebtelException.WebtelException webexception)
        {
            bool rlbrow = false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    byte[] arr = EntityListSerializer.Obj2ByteArr(_GSTDebitCreditPurchageRegisterRecordlist1);
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    rlbrow = RegisterSaver.InsertRecord(remoteClient, arr, ref webexception);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CheckMasterTables);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return rlbrow;
        }


        /// <summary>
        /// Debit/credit counterpart of GetInvoiceListForComp, read through DrCrCompareReader. It
        /// has no nilexempt value and shows CONSQLDrCrComp on error.
        /// </summary>
        public DataSet GetDrCrListForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId, int Carry2AData, int Carry2ADate, int inEligiblePrd, ref WebtelException.WebtelException webexception)
        {
            DataSet dset = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    dset = DrCrCompareReader.DbCompare(remoteClient, AssesseeId, PremiseId, Fyear, MonthId,  Carry2AData, Carry2ADate, inEligiblePrd, ref webexception);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }

                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLDrCrComp);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return dset;
        }


        /// <summary>
        /// Item-level counterpart of GetDrCrListForCompare, with webexception before Carry2AData
        /// and Carry2ADate and no inEligiblePrd.
        /// </summary>
        public DataSet GetDrCrListForCompareItem(double AssesseeId, double PremiseId, int Fyear, int MonthId,  ref WebtelException.WebtelException webexception, int Carry2AData, int Carry2ADate)
        {
            DataSet dset = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    dset = DrCrCompareItemReader.DbCompareItem(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception, Carry2AData, Carry2ADate);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }

                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLDrCrComp);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return dset;
        }

        /// <summary>
        /// IsFrom2A2B is optional and defaults to 0, so callers that stop after webexception send
        /// 0. It is forwarded after webexception to Gstr2SettledNotesReader.
        /// </summary>
        public DataSet GetGSTR2SettledNotes(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception,int IsFrom2A2B=0)
        {
            DataSet dset = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    dset = Gstr2SettledNotesReader.GetSettledNotes(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception, IsFrom2A2B);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLAddInvToSet);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return dset;
        }


        /// <summary>
        /// Has no initializer and starts null. After AddGST_PurchageRegisterMaster2B runs it holds
        /// a new instance, and the item field below works the same way through AddItemToParent2B.
        /// </summary>
        public GST_PurchageRegisterMaster2B DataGST_PurchageRegisterMaster2B;
        public GST_ItemwisePurchageRegister2B DataGST_ItemwisePurchageRegister2B;
        public GST_DbCrPurchaseMaster2B Data_GST_DbCrPurchaseMaster2B;
        public GST_DbCrPurchaseDetails2B Data_GST_DbCrPurchaseDetails2B;

        /// <summary>
        /// 2B header step on childobjectR2, so 2B rows go into the same purchase-register list as
        /// the R2 and plain rows and are sent by the same Insert and Update methods.
        /// </summary>
        public void AddGST_PurchageRegisterMaster2B()
        {
            EntityMapper.AppendToXml(childobjectR2, DataGST_PurchageRegisterMaster2B);
            DataGST_PurchageRegisterMaster2B = new GST_PurchageRegisterMaster2B();
        }

        /// <summary>
        /// 2B item and record step, the counterpart of AddItemToParent. It queues childobjectR2 and
        /// starts an empty row.
        /// </summary>
        public void AddItemToParent2B()
        {
            EntityMapper.AppendToXml(childobjectR2, DataGST_ItemwisePurchageRegister2B);
            DataGST_ItemwisePurchageRegister2B = new GST_ItemwisePurchageRegister2B();

            ListAppender.Append(_GSTPurchageRegisterRecordlistR2, childobjectR2);
            childobjectR2 = EmptyEntityRowFactory.CreateChild();
        }

        /// <summary>
        /// Passes the distinctReturnPrd_2B array unchanged, after webexception, to
        /// Gstr2BInvoiceReader. If an exception ends the attempt, it returns the empty DataSet.
        /// </summary>
        public DataSet Get2BInvoiceListForApproval(double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, ref WebtelException.WebtelException webexception, int[] distinctReturnPrd_2B)
        {
            DataSet dset = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    dset = Gstr2BInvoiceReader.GetInvoices(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, ref webexception, distinctReturnPrd_2B);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }

                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLPComdb);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return dset;
        }

        /// <summary>
        /// 2B debit/credit counterpart of Get2BInvoiceListForApproval, read through
        /// Gstr2BDbCrReader. It shows the CONSQLGetInvAppr message shared with the 2A debit/credit
        /// readers.
        /// </summary>
        public DataSet GetGSTR2BDbCrList(double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType, int IsISD,  ref WebtelException.WebtelException webexception, int[] distinctReturnPrd_2B)
        {
            DataSet dset = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool isDBAttached = DatabaseSelector.AttachClientDBToMainDBConnection(remoteClient, bll_UtilFunction.ClientDBName);
                    dset = Gstr2BDbCrReader.GetDbCrList(remoteClient, AssesseeId, PremiseId, Fyear, Monthid, formType,IsISD,ref webexception, distinctReturnPrd_2B);
                    ConnectionCloser.DetachClientDBFromAttachedConn(remoteClient);
                }
                catch (SocketException ex)
                {
                    result = RetryPromptService.ConnectionErrorMsg(this);
                    if (result == DialogResult.Retry)
                    {
                        result = DialogResult.Retry;
                    }
                    else
                    {
                        NetworkErrorHandler.ShowConnectionError(this);
                    }
                    continue;
                }
                catch (Exception ex)
                {
                    DialogResult choice = ExceptionDialog.DisplayErrorMessage(this, ex, MessageConstants.CONSQLGetInvAppr);
                    result = DialogResult.None;
                    continue;
                }
                break;
            }
            while (result == DialogResult.Retry);
            return dset;
        }
    }
}
