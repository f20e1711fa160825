/*
 * Builds purchase register records in memory and passes them, or query filters, to
 * objGST2PurchageRegisterMaster_DALC over remoteClient. The Add methods pair the working record
 * objEntityPChildren with the four public data holders through helpers inherited from
 * bll_UtilFunction, then replace those holders. Records handed to objListPool end up in the
 * ilstEntityPChildren list, which the insert and update methods send. Most database methods follow
 * one shape: seed webexception, call setNonQuerySetting, make one data call, call cleanSessions,
 * and leave the loop. A SocketException lets the DialogResult from ShowSocketExceptionMessage,
 * kept in the shared Response field, decide whether the try block runs again, while any other
 * exception shows a message and returns the default result.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Data;
using GSTDALC;
using GSTEntity;
using BrasatiaException;
using System.Net.Sockets;
using GSTUtility;

namespace GSTBLL
{
    public partial class GST_2PurchageRegisterMaster_BLL : bll_UtilFunction
    {
        #region Variable Declaration

        BrasatiaException.BrasatiaException exception;
        /// <summary>
        /// Holds the DialogResult from the last failure. Every method here shares it, but each loop
        /// assigns it in the same pass before the while test reads it, and the success path leaves
        /// with break first, so a value left over from an earlier call never causes a retry.
        /// </summary>
        DialogResult Response;
        
        /// <summary>
        /// This is the record list that InsertGST2PurchageRegister and UpdatePurchaseRegister send
        /// as a whole. getPurchaseRegisterRecordR2 hands out this same reference, so edits made
        /// through the returned list show up in the next save.
        /// </summary>
        List<EntityPChild> ilstEntityPChildren = new List<EntityPChild>();
        /// <summary>
        /// This is the record currently being filled. AddPurchageRegisterRecord and
        /// AddGSTR2ItemToParent pass it to objListPool and then point this field at another object,
        /// so a record's values must be complete before either call.
        /// </summary>
        EntityPChild objEntityPChildren = new EntityPChild();
      
        /// <summary>
        /// These are public holders for the master, itemwise and two report shapes. Each Add method
        /// reassigns its holder after the copy, so a caller must read the field again after the
        /// call rather than keep an earlier reference.
        /// </summary>
        public GST_2purchaseregistermaster DataGST_2PurchageRegisterMaster;
        public GST_2itemwisepurchaseregister DataGST_2ItemwisepurchaseRegister; 
        public GST_2PurchaseRegisterMaster_Rep Data_GST_2PurchaseRegisterMaster_Rep;
        public GST_2ItemwisePurchaseRegister_Rep Data_GST_2ItemwisePurchaseRegister_Rep;

        #endregion

        #region Constructor

        /// <summary>
        /// Constructor
        /// </summary>
        public GST_2PurchageRegisterMaster_BLL()
        {

            // Gives each holder a starting object, so the first Add call passes a non-null holder
            // to copyEntityClient.
            DataGST_2PurchageRegisterMaster = new GST_2purchaseregistermaster();
            DataGST_2ItemwisepurchaseRegister = new GST_2itemwisepurchaseregister();
            Data_GST_2PurchaseRegisterMaster_Rep = new GST_2PurchaseRegisterMaster_Rep();
            Data_GST_2ItemwisePurchaseRegister_Rep = new GST_2ItemwisePurchaseRegister_Rep();
        }

        #endregion

        #region Functions

        /// <summary>
        /// get
        /// </summary>
        /// <returns></returns>
        public List<EntityPChild> getPurchaseRegisterRecordR2()
        {
            // Returns the live list, not a copy. If nothing has been added, it is the empty list
            // created by the field initializer.
            return ilstEntityPChildren;
        }
        
        /// <summary>
        /// Add Purchase_2GST  Register Master
        /// </summary>
        public void AddGST_2PurchageRegisterMaster()
        {
            // Passes the working record and the master holder to copyEntityClient, then replaces
            // the holder with what clone_GST_2purchaseregistermaster returns. The copy must come
            // first, because after the replacement the field no longer refers to the object just
            // used.
            objCloneFromEntityClient.copyEntityClient(objEntityPChildren, DataGST_2PurchageRegisterMaster);
            DataGST_2PurchageRegisterMaster = objCloneEntity.clone_GST_2purchaseregistermaster();
        }

        /// <summary>
        /// Add GST_2ItemwisepurchaseRegister
        /// </summary>
        public void AddGST_ItemwisePurchageRegister()
        {

            // Unlike AddGSTR2ItemToParent, this passes the result of
            // Clone_EntityPurchaseRegisterRecord(objEntityPChildren) rather than the working
            // record itself. It neither reassigns objEntityPChildren nor touches the record list;
            // only the itemwise holder is replaced afterwards.
            objCloneFromEntityClient.copyEntityClient(objCloneEntity.Clone_EntityPurchaseRegisterRecord(objEntityPChildren), DataGST_2ItemwisepurchaseRegister);
            DataGST_2ItemwisepurchaseRegister = objCloneEntity.Clone_GST_2itemwisepurchaseregister();
        }

        /// <summary>
        /// Add GST_2PurchaseRegisterMaster - Report
        /// </summary>
        public void AddGST_2PurchageRegisterMaster_Rep()
        {
            // Same steps as AddGST_2PurchageRegisterMaster, aimed at the report master holder. The
            // working record itself is passed here, not a clone of it.
            objCloneFromEntityClient.copyEntityClient(objEntityPChildren, Data_GST_2PurchaseRegisterMaster_Rep);
            Data_GST_2PurchaseRegisterMaster_Rep = objCloneEntity.clone_GST_2PurchaseRegisterMaster_Rep();
        }

        /// <summary>
        /// Add GST_2ItemwisepurchaseRegister - Report
        /// </summary>
        public void AddGST_ItemwisePurchageRegister_Rep()
        {

            // Report counterpart of AddGST_ItemwisePurchageRegister. It passes the clone of the
            // working record together with the itemwise report holder, then swaps that holder for
            // the one Clone_GST_2ItemwisePurchaseRegister_Rep returns.
            objCloneFromEntityClient.copyEntityClient(objCloneEntity.Clone_EntityPurchaseRegisterRecord(objEntityPChildren), Data_GST_2ItemwisePurchaseRegister_Rep);
            Data_GST_2ItemwisePurchaseRegister_Rep = objCloneEntity.Clone_GST_2ItemwisePurchaseRegister_Rep();
        }

        /// <summary>
        /// Add PurchageRegisterRecord
        /// </summary>
        public void AddPurchageRegisterRecord()
        {
            // Hands the list and the finished working record to objListPool, then points
            // objEntityPChildren at what Clone_EntityPurchaseRegisterRecord returns when called
            // with no argument. Swapping these two lines would pass the new object instead of the
            // finished one.
            objListPool.AddValuesToEntityClientChild(ilstEntityPChildren, objEntityPChildren);
            objEntityPChildren = objCloneEntity.Clone_EntityPurchaseRegisterRecord();
        }

        /// <summary>
        /// Add PurchageRegisterRecord
        /// </summary>
        public void AddGSTR2ItemToParent()
        {
            // Does the itemwise copy and the list hand-off in one call. Here the working record
            // itself goes to copyEntityClient with the itemwise holder, and then that holder is
            // replaced.
            objCloneFromEntityClient.copyEntityClient(objEntityPChildren, DataGST_2ItemwisepurchaseRegister);
            DataGST_2ItemwisepurchaseRegister = objCloneEntity.Clone_GST_2itemwisepurchaseregister();

            // Runs after the copy above, so the record given to objListPool is the same object
            // that took part in that copy. The working record is then replaced, ready for the next
            // item.
            objListPool.AddValuesToEntityClientChild(ilstEntityPChildren, objEntityPChildren);
            objEntityPChildren = objCloneEntity.Clone_EntityPurchaseRegisterRecord();
        }

        /// <summary>
        /// This Function will Insert Into Purchage/2 GST Register Master.
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool InsertGST2PurchageRegister(out BrasatiaException.BrasatiaException webexception)
        {

            // Stays false unless a data call returns true. On the MSSQL path, an empty record list
            // sends no batch, so the method returns false.
            bool status = false;
            // Gives the out parameter a value before any work, so it is assigned even if no data
            // call runs or the call throws. Each data call that returns overwrites it.
            webexception = objBrasatiaException.getException();
            // Declared outside the retry loop, so a repeated MSSQL attempt carries on after the
            // records already sent instead of starting over at zero.
            int iRecordsTransfered = 0;
            do
            {
                try
                {
                    // This is the only method here that branches on
                    // objProviderSelection.dataProviderName. MSSQLconf sends the list in batches,
                    // MySQLconf sends it in one call, and any other value sends it as a byte
                    // array.
                    if (objProviderSelection.dataProviderName.Equals(GSTUtility.dataprovidername.MSSQLconf))
                    {
                        bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                        // iStepSize is the fixed batch size. iStep is the size of the batch about
                        // to be sent: 1000, except for a shorter final batch.
                        int iStep = 1000;
                        int iStepSize = 1000;
                       
                        // The start index is the count of batches already sent, rounded up. It is
                        // 0 on the first pass; after a retry with 2000 records sent it is (2000 +
                        // 999) / 1000 = 2. The index stays below 100, so no record past position
                        // 100,000 is sent in this loop.
                        for (int iIndex = (iRecordsTransfered + iStepSize - 1) / iStepSize; iIndex < 100; iIndex += 1)
                        {
                            // Worked case with 2500 records. Index 0 leaves 2500, more than 1000,
                            // so a full batch; index 1 leaves 1500, another full batch; index 2
                            // leaves 500, which takes the last branch; index 3 leaves -500 and the
                            // loop stops. A remainder of exactly 1000 is not greater than
                            // iStepSize, so it also takes the last branch, with the same step of
                            // 1000.
                            if ((ilstEntityPChildren.Count - (iIndex * iStepSize) > iStepSize))
                            {
                                iStep = iStepSize;
                            }
                            else if (ilstEntityPChildren.Count - (iIndex * iStepSize) <= 0)
                            {
                                // No records remain past this index. This also covers an empty
                                // list on the very first pass.
                                break;
                            }
                            else
                            {
                                iStep = ilstEntityPChildren.Count - (iIndex * iStepSize);
                            }
                            // Sends the slice that starts at iRecordsTransfered and holds iStep
                            // records. Each batch overwrites status, so the value returned
                            // reflects the last batch call that completed.
                            status = objGST2PurchageRegisterMaster_DALC.InsertGST2PurchageRegisterMSSQLConf(remoteClient, objListPool.getSubList(ilstEntityPChildren, iRecordsTransfered, iStep), out webexception);
                            // A batch reporting false stops the remaining batches. At that point
                            // iRecordsTransfered counts only the batches that reported success.
                            if (!status)
                                break;
                            // Advanced only after a batch succeeds, which keeps the resume index
                            // computed at the loop head in step with what was reported as saved.
                            iRecordsTransfered = iRecordsTransfered + iStep;
                        }

                        // Runs once after all batches rather than after each one, and is reached
                        // only if nothing inside the loop threw.
                        objSessionManager.cleanSessions(remoteClient);                       
                    }

                    else if (objProviderSelection.dataProviderName.Equals(GSTUtility.dataprovidername.MySQLconf))
                    {
                        bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);                        
                        // Sends the whole list in a single call, so this path has no batch limit
                        // and no resume point to use on a retry.
                        status = objGST2PurchageRegisterMaster_DALC.InsertGST2PurchageRegisterMySQLConf(remoteClient, ilstEntityPChildren, out webexception);
                        objSessionManager.cleanSessions(remoteClient);
                    }
                    else
                    {
                        bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                        // The list is serialized to bytes just before the data call. On this path
                        // the conversion follows setNonQuerySetting, while UpdatePurchaseRegister
                        // converts before it.
                        byte[] ByteArry = ConvertGenericListToByteArray(ilstEntityPChildren);
                        status = objGST2PurchageRegisterMaster_DALC.InsertGST2PurchageRegisterFIREBIRDConf(remoteClient, ByteArry, out webexception);
                        objSessionManager.cleanSessions(remoteClient);
                    }
                    // Reached after any of the three paths returns without throwing. It leaves the
                    // do-while directly, so the Retry test below is not evaluated.
                    break;
                }
                catch (SocketException)
                {

                    // The DialogResult from ShowSocketExceptionMessage steers the loop. Abort
                    // becomes Ignore, which ends the loop and returns the current status. Every
                    // other result goes through ExceptionThrowN, and if control comes back, only
                    // Retry repeats the whole try block, setNonQuerySetting included.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    // Any other exception ends the loop after one message. status keeps whatever
                    // the last completed data call returned, or false if none completed.
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }

            while (Response == DialogResult.Retry);

            // webexception holds whatever the last data call that returned set through its out
            // argument, or the seeded value from getException if none did.
            return status;
        }

        /// <summary>
        /// This Method will Get a records match coming from Client.
        /// </summary>
        /// <param name="recordId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetInvoiceData(Int64 AssesseeId, Int64 PremiseId, int Fyear, int Monthid, Int64 InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Starts as an empty DataSet, which is what the caller receives when the data call
            // throws.
            DataSet purchageregistermasterinfo = new DataSet();
            // Seeded so the ref argument always carries a value, even if the data call below never
            // completes.
            webexception = objBrasatiaException.getException();
            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                    // Passes the period filters and the invoice id through unchanged. The result
                    // replaces the empty default only if the call returns.
                    purchageregistermasterinfo = objGST2PurchageRegisterMaster_DALC.GetInvoiceData(remoteClient, AssesseeId, PremiseId, Fyear, Monthid, InvoiceId, out webexception);
                    // Comes after the data call, so session cleanup happens only when that call
                    // returns; the exception paths skip it.
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }

                catch (SocketException)
                {

                    // Same rule as the insert: Abort ends the loop with the empty default, other
                    // results go through ExceptionThrowN, and Retry runs setNonQuerySetting and
                    // the query again.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    // Non-socket failures are not retried; the caller gets the empty DataSet after
                    // the message is shown.
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);

            return purchageregistermasterinfo;
        }

        /// <summary>
        /// Check If Invoice Already Exist.
        /// </summary>
        /// <param name="sarchdetail"></param>
        /// <param name="serverconnectionstring"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool IfInvoiceExist(Int64 PartyID, Int64 InvId, String InvoiceNo, double AssesseeId, double PremiseId, int Fyear, int InvYr, ref BrasatiaException.BrasatiaException webexception,int ActionInvoiceVocher=0)
        {
            // False is the default, so a check that throws returns the same value as a check that
            // reported false.
            bool status = false;
            webexception = objBrasatiaException.getException();
            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                    // The optional ActionInvoiceVocher, 0 when omitted, is forwarded as the last
                    // argument. AssesseeId and PremiseId arrive here as double, unlike the Int64
                    // ids in GetInvoiceData.
                    status = objGST2PurchageRegisterMaster_DALC.IfInvoiceExist(remoteClient, PartyID, InvId, InvoiceNo, AssesseeId, PremiseId, Fyear, InvYr, out webexception, ActionInvoiceVocher);
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }

                catch (SocketException)
                {

                    // Abort turns into Ignore so the method returns false. Retry repeats the
                    // existence check from the start.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    // A non-socket error returns false after the alert, with no second attempt.
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);
            return status;

        }

        /// <summary>
        /// this Method will Get All The Invoice List According to Assessee Id And PremisesId.
        /// </summary>
        /// <returns></returns>
        public DataSet GetInvoiceList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // This empty DataSet is returned unchanged if the list query throws.
            DataSet purchageregistermasterinfo = new DataSet();
            webexception = objBrasatiaException.getException();
            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                    // Filters by assessee, premise, financial year and month. The ids are typed
                    // double here and in the next few methods, and are forwarded as given.
                    purchageregistermasterinfo = objGST2PurchageRegisterMaster_DALC.GetInvoiceList(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }

                catch (SocketException)
                {

                    // Only Retry repeats the query; Abort is turned into Ignore so the loop stops.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    // Setting Ignore here guarantees the while test fails, so each non-socket
                    // error produces exactly one message.
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);

            return purchageregistermasterinfo;
        }

        /// <summary>
        /// this Method will get a invoicelist for Component wise Summary
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetInvoiceListForComp(double AssesseeId, double PremiseId, int Fyear,int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Stays empty when the query, the stream or the deserialization fails.
            DataSet purchageregistermasterinfo = new DataSet();
            webexception = objBrasatiaException.getException();

            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);

                    //Convert Array To DataSet
                    System.IO.MemoryStream mem = new System.IO.MemoryStream(objGST2PurchageRegisterMaster_DALC.GetInvoiceListForComp(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception));
                    // The inner try/finally disposes the stream whether or not deserialization
                    // succeeds, and any exception still reaches the catches below.
                    try
                    {
                        // The data call returns bytes rather than a DataSet, and BinaryFormatter
                        // rebuilds the object. If the payload is not a DataSet, the cast throws
                        // InvalidCastException, which lands in the general catch; a null byte
                        // array makes the MemoryStream constructor throw even earlier.
                        purchageregistermasterinfo = (DataSet)new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(mem);
                    }
                    finally
                    {
                        if (mem != null) mem.Dispose();
                    }
                    // Runs after the stream is disposed, and only if deserialization succeeded.
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }

                catch (SocketException)
                {

                    // A retry here calls the DALC again and deserializes a new payload; the
                    // earlier stream was already disposed in the finally.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    // Deserialization and cast errors end up here too, so the caller gets the
                    // empty DataSet.
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);

            return purchageregistermasterinfo;

        }

        /// <summary>
        /// this Method will Get All The Invoice List According to Assessee Id And PremisesId.
        /// </summary>
        /// <returns></returns>
        public DataSet GetSettledInvoices(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Empty default, kept if the settled-invoice query throws.
            DataSet purchageregistermasterinfo = new DataSet();
            webexception = objBrasatiaException.getException();
            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                    // Takes the same filters as GetInvoiceList but calls a different DALC query.
                    // The result arrives as a DataSet, with no byte conversion.
                    purchageregistermasterinfo = objGST2PurchageRegisterMaster_DALC.GetSettledInvoices(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }

                catch (SocketException)
                {
                    // Abort maps to Ignore and ends the loop; Retry runs the query again.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception ext)
                {
                    // Any other error ends the loop after the alert and returns the empty default.
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(ext, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);
            return purchageregistermasterinfo;
        }

        /// <summary>
        /// This Method will Update The Purchage Register Master 
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool UpdatePurchaseRegister(out BrasatiaException.BrasatiaException webexception)
        {

            // Defaults to false, so a failure before the data call returns reads as an
            // unsuccessful update.
            bool status = false;
            webexception = objBrasatiaException.getException();
            do
            {
                try
                {
                    // The list becomes bytes before the session is set up. If the conversion
                    // fails, it throws before setNonQuerySetting and is handled by the general
                    // catch.
                    byte[] ByteArry = ConvertGenericListToByteArray(ilstEntityPChildren);
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                    // Unlike the insert, the update sends the whole list as one byte array for
                    // every data provider, with no batching.
                    status = objGST2PurchageRegisterMaster_DALC.updatePurchaseRegister(remoteClient, ByteArry, out webexception);
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }
                
                catch (SocketException)
                {
                    
                    // A Retry serializes the list again from its current contents before
                    // resending.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    // Non-socket failures return false after the alert; the list is left as it
                    // was.
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);

            return status;
        }

        /// <summary>
        /// This Method will Delete Selected record From Database.
        /// </summary>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public bool DeletePurchaseRegisterByInvoiceId(Int64 Id, out BrasatiaException.BrasatiaException webexception)
        {

            // Stays false if the delete call throws.
            bool status = false;
            webexception = objBrasatiaException.getException();
            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                    // Deletes by the single id passed in; no assessee or period filter goes with
                    // it.
                    status = objGST2PurchageRegisterMaster_DALC.DeletePurchaseRegisterById(remoteClient, Id, out webexception);
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }

                catch (SocketException)
                {
                    
                    // Abort ends the loop with false; Retry sends the delete again.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    Response = DialogResult.Ignore;
                    // This method passes RedTickMessageC2, where the other methods here pass
                    // RedTickMessageO2.
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageC2);
                }
            }
            while (Response == DialogResult.Retry);

            return status;
        }

        /// <summary>
        /// This Method will Get All The Invoice for dashbort .
        /// </summary>
        /// <returns></returns>
        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Empty default, returned when the query or the deserialization fails.
            DataSet purchageregistermasterinfo = new DataSet();
            webexception = objBrasatiaException.getException();
            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                    // As in GetInvoiceListForComp, the DALC returns bytes, which are wrapped in a
                    // MemoryStream and rebuilt into a DataSet below.
                    System.IO.MemoryStream mem = new System.IO.MemoryStream(objGST2PurchageRegisterMaster_DALC.GetCurrentMonthData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception));
                    // A payload that is not a DataSet fails this cast, and the general catch then
                    // returns the empty default.
                    purchageregistermasterinfo = (DataSet)new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(mem);
                    // Reached only after a successful rebuild, so cleanup is skipped when
                    // deserialization throws.
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }

                catch (SocketException)
                {

                    // On Retry, both the fetch and the deserialization run again.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    // One message, then the empty DataSet goes back to the caller.
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);
            return purchageregistermasterinfo;


        }

        /// <summary>
        /// this Method Will Get the Current Month Data For ITCReport
        /// </summary>
        /// <returns></returns>
        public DataSet GetCurrentmonthDatatITCReport(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Empty default, returned if the ITC report query throws.
            DataSet purchageregistermasterinfo = new DataSet();
            webexception = objBrasatiaException.getException();
            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                    // Same four filters as GetCurrentMonthData, but the result arrives as a
                    // DataSet directly, without byte conversion.
                    purchageregistermasterinfo = objGST2PurchageRegisterMaster_DALC.GetCurrentmonthDatatITCReport(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }

                catch (SocketException)
                {

                    // Abort becomes Ignore; only Retry repeats the call.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);
            return purchageregistermasterinfo;

        }

        /// <summary>
        /// this Method will Get All The Invoice List According to Assessee Id And PremisesId And Fyear.
        /// </summary>
        /// <returns></returns>
        public DataSet GetInvoiceListYearly(double AssesseeId, double PremiseId,int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            // Empty default for the yearly query.
            DataSet purchageregistermasterinfo = new DataSet();
            webexception = objBrasatiaException.getException();
            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);

                    // There is no month filter here: only assessee, premise and financial year are
                    // sent, so the result spans the whole year.
                    purchageregistermasterinfo = objGST2PurchageRegisterMaster_DALC.GetInvoiceListYearly(remoteClient, AssesseeId, PremiseId, Fyear, out webexception);
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }

                catch (SocketException)
                {

                    // Retry repeats the yearly query; Abort ends the loop with the empty default.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);

            return purchageregistermasterinfo;
        }

        /// <summary>
        /// this method will get all the Guest/2 GST Invoice List According to Assessee Id and Premise Id
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="obj_TransactionType"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetDataInvoiceslist(Int64 Assesseeid, Int64 PremiseId, int Fyear, int MonthId, GSTUtility.TransactionType obj_TransactionType, out BrasatiaException.BrasatiaException webexception)
        {
            // Empty default, returned if the list query throws. From here on the ids are typed
            // Int64.
            DataSet dt = new DataSet();
            webexception = objBrasatiaException.getException();
            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                    // obj_TransactionType is forwarded unchanged as an extra filter next to the
                    // period values.
                    dt = objGST2PurchageRegisterMaster_DALC.GetDataInvoiceslist(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, out webexception);
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }

                catch (SocketException)
                {

                    // Only Retry repeats; other results go through ExceptionThrowN or end the
                    // loop.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);

            return dt;
        }

        /// <summary>
        /// this method will get the all invoices details for report
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetDataInvoiceslistConsAmd(Int64 Assesseeid, Int64 PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Empty default, kept if fetching or deserializing fails.
            DataSet dt = new DataSet();
            webexception = objBrasatiaException.getException();
            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                    // Another byte-returning query: the bytes become a MemoryStream and are
                    // deserialized into a DataSet on the next line.
                    System.IO.MemoryStream mem = new System.IO.MemoryStream(objGST2PurchageRegisterMaster_DALC.GetDataInvoiceslistConsAmd(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, out webexception));
                    // If the payload is not a DataSet, the cast throws and the general catch
                    // returns the empty default.
                    dt = (DataSet)new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(mem);
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }

                catch (SocketException)
                {

                    // Retry fetches and deserializes again.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);

            return dt;
        }

        /// <summary>
        /// this method will get the Details of Invocie list For Report
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetDataInvoiceslistCons(Int64 Assesseeid, Int64 PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Empty default, returned if the query throws.
            DataSet dt = new DataSet();
            webexception = objBrasatiaException.getException();

            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                    // Unlike GetDataInvoiceslistConsAmd, this query returns a DataSet directly, so
                    // no deserialization step is needed.
                    dt = objGST2PurchageRegisterMaster_DALC.GetDataInvoiceslistCons(remoteClient, Assesseeid, PremiseId,Fyear ,MonthId, out webexception);
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }

                catch (SocketException)
                {

                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);

            return dt;
        }

        /// <summary>
        /// this method will get the Details of Invoice List for Report
        /// </summary>
        /// <param name="undocno"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetDataModifiedInvoice(Int64 InvoiceId,out BrasatiaException.BrasatiaException webexception)
        {
            // Empty default, returned when the lookup throws.
            DataSet dt = new DataSet();
            webexception = objBrasatiaException.getException();
            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);

                    // Looked up by InvoiceId alone, with no assessee, premise or period filter.
                    dt = objGST2PurchageRegisterMaster_DALC.GetDataModifiedInvoice(remoteClient, InvoiceId, out webexception);
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }

                catch (SocketException)
                {

                    // Abort ends the loop; Retry repeats the lookup.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);

            return dt;
        }

        /// <summary>
        /// this method will get the Details of Invoice List For Report
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetDRCR2Alist(Int64 Assesseeid, Int64 PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Empty default, returned if the query throws.
            DataSet dt = new DataSet(); 
            webexception = objBrasatiaException.getException();
            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                    // The four filters are passed through unchanged, and the DataSet is returned
                    // as the DALC builds it.
                    dt = objGST2PurchageRegisterMaster_DALC.GetDRCR2Alist(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, out webexception);
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }

                catch (SocketException)
                {

                    // Retry repeats the query; Abort becomes Ignore and ends the loop.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);

            return dt;
        }

        /// <summary>
        ///  this method will get the Details of Invoice List HSN Details for Report
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetDataInvoicesHSNDetails(Int64 Assesseeid, Int64 PremiseId, Int32 Fyear, Int32 MonthId, ReturnType objReturnType, out BrasatiaException.BrasatiaException webexception)
        {
            // Empty default, returned if the HSN query throws.
            DataSet dt = new DataSet();

            webexception = objBrasatiaException.getException();
            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                    // objReturnType is forwarded unchanged after the period filters; this method
                    // adds no logic of its own.
                    dt = objGST2PurchageRegisterMaster_DALC.GetDataInvoicesHSNDetails(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, objReturnType, out webexception);
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }

                catch (SocketException)
                {

                    // Only Retry runs the HSN query again.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);

            return dt;
        }

        /// <summary>
        /// this method will Get the Invoice List for B2B Eligibility for ITC Details report
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetB2B_EligibilityITC(Int64 Assesseeid, Int64 PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Empty default, returned if the query throws.
            DataSet dt = new DataSet();
            webexception = objBrasatiaException.getException();
            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                    // Filters by assessee, premise, financial year and month, and passes them
                    // through as given.
                    dt = objGST2PurchageRegisterMaster_DALC.GetB2B_EligibilityITC(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, out webexception);
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }

                catch (SocketException)
                {

                    // Abort ends the loop with the empty default; Retry repeats.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);

            return dt;
        }

        /// <summary>
        /// this method will Get the Invoice List for B2B Eligibility for ITC Details report
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet Get_B2BalldataforSummary(Int64 Assesseeid, Int64 PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Empty default, returned if the summary query throws.
            DataSet dt = new DataSet();
            webexception = objBrasatiaException.getException();
            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                    // Same filters and handling as GetB2B_EligibilityITC, but it calls a separate
                    // DALC query.
                    dt = objGST2PurchageRegisterMaster_DALC.Get_B2BalldataforSummary(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, out webexception);
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }

                catch (SocketException)
                {

                    // Retry repeats the summary query; other results go through ExceptionThrowN.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);

            return dt;
        }

        /// <summary>
        /// this method will get the Details of Invoice List for Inovice Transfer
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetInvoicelistForTransfer(Int64 Assesseeid, Int64 PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Empty default, returned if the transfer list query throws.
            DataSet dt = new DataSet();
            webexception = objBrasatiaException.getException();
            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                    // The period filters pass through unchanged; the DataSet comes back without
                    // conversion.
                    dt = objGST2PurchageRegisterMaster_DALC.GetInvoicelistForTransfer(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, out webexception);
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }
                catch (SocketException)
                {

                    // Abort becomes Ignore; only Retry repeats.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);
            return dt;
        }

        /// <summary>
        /// this method will get the Details of Invoice List for Check for Invoice Exist
        /// </summary>
        /// <param name="Assesseeid"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetCheckInvoiceList(Int64 Assesseeid, Int64 PremiseId, int Fyear,out BrasatiaException.BrasatiaException webexception)
        {
            // Empty default, returned if the check query throws.
            DataSet dt = new DataSet();
            webexception = objBrasatiaException.getException();

            do
            {
                try
                {
                    //get the Database Name from Client
                    bool boolNonQuerySetting = objSessionManager.setNonQuerySetting(remoteClient, bll_UtilFunction.ClientDBName);
                    // There is no month filter: assessee, premise and financial year alone select
                    // the invoices.
                    dt = objGST2PurchageRegisterMaster_DALC.GetCheckInvoiceList(remoteClient, Assesseeid, PremiseId, Fyear, out webexception);
                    objSessionManager.cleanSessions(remoteClient);
                    break;
                }
                catch (SocketException)
                {

                    // Retry repeats the check query; Abort ends the loop with the empty default.
                    Response = ShowSocketExceptionMessage();
                    if (Response == DialogResult.Abort)
                    {
                        Response = DialogResult.Ignore;
                    }
                    else
                    {
                        ExceptionThrowN();
                    }
                }
                catch (Exception e)
                {
                    // A non-socket error is reported once and not retried.
                    Response = DialogResult.Ignore;
                    ShowExceptionMessage(e, GSTExceptionMessage.Alert_Var_Dialogbox_RedTickMessageO2);
                }
            }
            while (Response == DialogResult.Retry);
            // Either the DataSet from the query or the empty default when no call completed.
            return dt;
        }

        #endregion


    }
}
