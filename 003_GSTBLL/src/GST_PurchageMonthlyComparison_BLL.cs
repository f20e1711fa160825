/*
 * Builds purchase register and debit/credit note records as EntityPChild parent trees in memory,
 * sends them to the data-access layer, and fetches invoice and note lists as DataSets. A caller
 * fills a public staging entity and calls the matching Add method, which passes the entity to
 * Obj_Common.FillParent or FillChild on the current parent and swaps in a fresh instance. A record
 * method then appends that parent to a list. Insert and update methods send the list, serialized
 * whole or in slices, between ConnectDatabase and CloseConnection. Every database call sits in the
 * same retry loop, driven by the shared _dialogResult field.
 */
using GSTBLL;
using GSTDALC;
using GSTEntity;
using GSTUtility;
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows;
using System.Windows.Forms;
using BrasatiaException;



namespace GSTBLL
{
    public partial class GST_PurchageMonthlyComparison_BLL :bll_UtilFunction
    {
        /// <summary>
        /// Shared by every retry loop in this class. It holds the answer from the last
        /// server-not-found dialog, and a loop repeats only while it equals DialogResult.Retry.
        /// Methods whose general catch does not reset it clear it at the start of their try
        /// instead.
        /// </summary>
        DialogResult _dialogResult;
        /// <summary>
        /// Holds the finished parent records that InsertGST2PurchageRegister,
        /// InsertPurchageRegister, UpdatePurchaseRegister and DeletePurchaseRegister(Id) send. The
        /// R2, R1 and 2B record methods all append to this one list, so records built through
        /// different Add paths end up in the same payload.
        /// </summary>
        List<EntityPChild> PurchageRegisterMasterR2 = new List<EntityPChild>();
        /// <summary>
        /// The parent currently being built. Add methods fill it, and the record methods hand it to
        /// the list and replace it with Obj_Common.FillNewParent(), so anything added after a
        /// record method call goes into the next record.
        /// </summary>
        EntityPChild ChildPurchageRegisterMaster = new EntityPChild();
        /// <summary>
        /// Staging entities that the caller sets before calling the matching Add method. After the
        /// Add call, each field points at a new instance from Obj_Common, so a reference kept from
        /// before the call no longer tracks the field.
        /// </summary>
        public GST_2purchaseregistermaster DataGST_2PurchageRegisterMaster = new GST_2purchaseregistermaster();
        public GST_2itemwisepurchaseregister DataGST_2ItemwisepurchaseRegister = new GST_2itemwisepurchaseregister();
        public GST_2PurchaseRegisterMaster_Rep Data_GST_2PurchaseRegisterMaster_Rep = new GST_2PurchaseRegisterMaster_Rep();
        public GST_2ItemwisePurchaseRegister_Rep Data_GST_2ItemwisePurchaseRegister_Rep = new GST_2ItemwisePurchaseRegister_Rep();


        #region R1 Function
        /// <summary>
        /// Staging entities for the R1 path. AddGST_PurchageRegisterMaster and AddItemToParent
        /// consume and replace them.
        /// </summary>
        public GST_PurchageRegisterMaster DataGST_PurchageRegisterMaster = new GST_PurchageRegisterMaster();
        public GST_ItemwisePurchageRegister DataGST_ItemwisePurchageRegister = new GST_ItemwisePurchageRegister();
        /// <summary>
        /// Unlike DataGST_2PurchageRegisterMaster and DataGST_2ItemwisepurchaseRegister above,
        /// these start as null. AddGST_PurchageRegisterMaster2 and AddGST_ItemwisePurchageRegister2
        /// pass whatever they hold to Obj_Common, and the fields point at a created instance only
        /// after the first such call.
        /// </summary>
        public GST_2purchaseregistermaster DataGST_2purchaseregistermaster;
        public GST_2itemwisepurchaseregister DataGST_2itemwisepurchaseregister;

        /// <summary>
        /// A second parent under construction, used only by AddGST_PurchageRegisterMaster2 and
        /// AddPurchageRegisterRecord2. A record built here stays apart from
        /// ChildPurchageRegisterMaster until it is appended.
        /// </summary>
        EntityPChild ParentPR2 = new EntityPChild();


        /// <summary>
        /// Get PurchageRegisterRecord List
        /// </summary>
        /// <returns>List[EntityPChild]</returns>
        public List<EntityPChild> getPurchaseRegisterRecordR2()
        {
            // Returns the field itself, not a copy. Changes the caller makes to the returned list
            // change what the next insert, update or delete sends.
            return PurchageRegisterMasterR2;
        }
        /// <summary>
        /// Moves the staged GST_2purchaseregistermaster into the current parent, then replaces the
        /// staging field. The caller's next fill therefore starts from a new object instead of
        /// overwriting the one just passed to FillParent.
        /// </summary>
        public void AddGST_2PurchageRegisterMaster()
        {
            Obj_Common.FillParent(ChildPurchageRegisterMaster, DataGST_2PurchageRegisterMaster);
            DataGST_2PurchageRegisterMaster = Obj_Common.Create_GST_2purchaseregistermaster();
        }
        public void AddGST_ItemwisePurchageRegister()
        {
            // Item rows go through FillIChild of the current parent and then FillChild.
            // AddGSTR2ItemToParent differs: it passes its item row to FillParent.
            Obj_Common.FillChild(Obj_Common.FillIChild(ChildPurchageRegisterMaster), DataGST_2ItemwisepurchaseRegister);
            DataGST_2ItemwisepurchaseRegister = Obj_Common.Create_GST_2itemwisepurchaseregister();

        }
        /// <summary>
        /// Same fill-and-replace step as AddGST_2PurchageRegisterMaster, but for the _Rep staging
        /// entity, written into the same current parent.
        /// </summary>
        public void AddGST_2PurchageRegisterMaster_Rep()
        {
            Obj_Common.FillParent(ChildPurchageRegisterMaster, Data_GST_2PurchaseRegisterMaster_Rep);
            Data_GST_2PurchaseRegisterMaster_Rep = Obj_Common.Create_GST_2PurchaseRegisterMaster_Rep();
        }
        public void AddGST_ItemwisePurchageRegister_Rep()
        {
            // Item row for the _Rep path, attached through FillIChild to the same
            // ChildPurchageRegisterMaster as the non-_Rep rows.
            Obj_Common.FillChild(Obj_Common.FillIChild(ChildPurchageRegisterMaster), Data_GST_2ItemwisePurchaseRegister_Rep);
            Data_GST_2ItemwisePurchaseRegister_Rep = Obj_Common.Create_GST_2ItemwisePurchaseRegister_Rep();
        }

        /// <summary>
        /// Add Parent Record To List
        /// </summary>
        public void AddPurchageRegisterRecord()
        {
            // Appends the current parent to PurchageRegisterMasterR2 and then starts a fresh one.
            // Call this only after every Add method for the record, because anything added
            // afterwards lands in the next parent.
            Obj_Common.FilllList(PurchageRegisterMasterR2, ChildPurchageRegisterMaster);
            ChildPurchageRegisterMaster = Obj_Common.FillNewParent();
              
        }
        public void AddGSTR2ItemToParent()
        {
            // Combines fill, append and restart in one call, using the item-wise row as the
            // parent's data, so each call closes the current record.
            Obj_Common.FillParent(ChildPurchageRegisterMaster, DataGST_2ItemwisepurchaseRegister);
            DataGST_2ItemwisepurchaseRegister = Obj_Common.Create_GST_2itemwisepurchaseregister();
            Obj_Common.FilllList(PurchageRegisterMasterR2, ChildPurchageRegisterMaster);
            ChildPurchageRegisterMaster = Obj_Common.FillNewParent();
        }
       
        /// <summary>
        /// Insert PurchageRegister 
        /// </summary>
        /// <param name="webexception">out</param>
        /// <returns>bool</returns>
        public bool InsertGST2PurchageRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool returnValue = false;

            // C# requires an out parameter to be assigned before return. Assigning it here, ahead
            // of the try, guarantees that even when the first statement throws.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Chooses the send path by Constant.DatabaseType, compared case-insensitively
                    // by lowering both sides. The MSSQL value sends sliced lists, the Oracle value
                    // sends the whole list, and any other value sends a binary-serialized list.
                    if (Constant.DatabaseType.ToLower().Equals(Constant.MSSQLDESC.ToLower()))
                    {

                        bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);

                        // batchCount is the start index of the next slice in
                        // PurchageRegisterMasterR2, and groupCount is its length; both go to
                        // GeneralFunction.GetRangeList. Unlike InsertPurchageRegister, these are
                        // declared inside the try, so a retry starts again from their initial
                        // values.
                        int batchCount = Constant.NumericZero;
                        int groupCount = Constant.NumZero;
                        int num = Constant.NumeOne500;

                        // With a positive num, the loop makes at most Constant.NumeFive passes, as
                        // recordCount steps by num. Each pass sends one slice unless the break
                        // tests below end the loop first.
                        for (int recordCount = 0; recordCount < Constant.NumeFive * Constant.NumeOne500; recordCount += Constant.NumeOne500)
                        {
                            if ((Obj_Common.CountList(PurchageRegisterMasterR2) - recordCount * num) > num)
                            {
                                groupCount = num;
                            }
                            else
                            {
                                if ((Obj_Common.CountList(PurchageRegisterMasterR2) - recordCount * num) > num)
                                {
                                    break;
                                }
                                if ((Obj_Common.CountList(PurchageRegisterMasterR2) - recordCount * num) <= Constant.NumZero)
                                {
                                    break;
                                }
                                groupCount = Obj_Common.CountList(PurchageRegisterMasterR2) - recordCount * num;
                            }
                            // Each slice is one DALC call. returnValue is overwritten every pass,
                            // so the value returned is the result of the last slice sent.
                            returnValue = PurchageDALC.InsertGST2PurchaseRegister(remoteClient, GeneralFunction.GetRangeList(PurchageRegisterMasterR2, batchCount, groupCount), ref webexception);
                            // Moves the start index past the slice just sent, so the next
                            // GetRangeList call begins where this one ended.
                            batchCount = batchCount + groupCount;
                        }
                        bllContext.CloseConnection(remoteClient);
                        // Returning from inside the try skips the loop condition, so a successful
                        // pass never reads _dialogResult.
                        return returnValue;
                    }
                    else if (Constant.DatabaseType.ToLower().Equals(Constant.ORACLEDESC.ToLower()))
                    {
                        bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                        // The Oracle value sends the whole list in a single call, with no slicing.
                        returnValue = PurchageDALC.InsertGST2PurchaseRegister(remoteClient, PurchageRegisterMasterR2, ref webexception);                       
                        bllContext.CloseConnection(remoteClient);
                        return returnValue;
                    }
                    else
                    {
                        
                        bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                        // Any other database type sends the list as binary-serialized bytes,
                        // through a different DALC method, insertGST2BPurchageRegister.
                        byte[] btBinaryData = Obj_NetFunction.GetBinarySerialiseData(PurchageRegisterMasterR2);
                        returnValue = PurchageDALC.insertGST2BPurchageRegister(remoteClient, btBinaryData, ref webexception);                      
                        bllContext.CloseConnection(remoteClient);
                        return returnValue;
                    }                   

                }
                catch (System.Net.Sockets.SocketException)
                {

                    // Shows the server-not-found dialog and stores its answer; that stored value
                    // decides whether the do/while repeats.
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        // In a do/while, continue jumps to the condition, which is now Retry. The
                        // whole try then runs again, reconnecting first.
                        continue;
                    }
                    else
                    {
                        // If this call returns, _dialogResult holds a non-Retry answer. The loop
                        // then ends, and the method returns whatever returnValue last held.
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {
                    // Any other error is shown to the user and ends the loop; returnValue stays
                    // false.
                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "TransactionBLL->PurchageRegister->Insert");
                    _dialogResult = DialogResult.None;
                }
            }
            while (_dialogResult == DialogResult.Retry);
            return returnValue;
        }


        /// <summary>
        /// To Get Invoice List For Comparison.
        /// </summary>
        public DataSet GetInvoiceListForComp(double AssesseeId, double PremiseId, int Fyear, int MonthId, int nilexempt, int Carry2AData, ref BrasatiaException.BrasatiaException webexception)
        {
            // Starting from this DataSet means that when the DALC call throws, the method still
            // returns the initial value from GetEmptyDataSet.
            DataSet dsInvoiceList = DataBaseFunction.GetEmptyDataSet();
            // The caller's reference is replaced before any work, so a value passed in is never
            // read. The DALC receives this new instance by ref and can fill or replace it.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Cleared at the start of every pass because this method's general catch does
                    // not reset it. Without this line, a Retry left over from an earlier call
                    // would keep the loop running after a success.
                    _dialogResult = DialogResult.None;
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    dsInvoiceList = PurchageDALC.GetPurchageInvoiceListForComp(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, nilexempt, Carry2AData, ref webexception);
                    // The try has no break. After a successful call, the loop ends only because
                    // _dialogResult was cleared at the top of the pass.
                    bllContext.CloseConnection(remoteClient);
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }


                }
                catch (Exception ex)
                {

                    // No reset is needed here, since the try cleared _dialogResult before the
                    // exception was thrown.
                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "TransactionBLL->PurchageRegister->GetPurchageRegisteredInvoiceForComp");

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return dsInvoiceList;
        }

        /// <summary>
        /// To Get Settled Invoices.
        /// </summary>
        public DataSet GetSettledInvoices(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsInvoiceList = DataBaseFunction.GetEmptyDataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    dsInvoiceList = PurchageDALC.GetPurchageSettledInvoices(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    bllContext.CloseConnection(remoteClient);
                    // break ends the loop at once after a success, so the condition never reads a
                    // Retry value left over from an earlier failure.
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {

                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "TransactionBLL->PurchageRegister->GetPurchageSettledInvoices");
                    _dialogResult = DialogResult.None;

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return dsInvoiceList;
        }

        /// <summary>
        /// Update PurchaseRegister
        /// </summary>
        public bool UpdatePurchaseRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool returnValue = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // The list is serialized before connecting, so a serialization exception
                    // reaches the general catch without a connection having been opened.
                    byte[] btBinaryData = Obj_NetFunction.GetBinarySerialiseData(PurchageRegisterMasterR2);
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    returnValue = PurchageDALC.UpdatePurchageRegister(remoteClient, btBinaryData, ref webexception);
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {

                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "TransactionBLL->PurchageRegister->UpdatePurchageRegister");
                    _dialogResult = DialogResult.None;

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return returnValue;
        }

        /// <summary>
        /// To Delete Purchase Register By InvoiceId.
        /// </summary>
        public bool DeletePurchaseRegisterByInvoiceId(Int64 Id, out BrasatiaException.BrasatiaException webexception)
        {
            bool returnValue = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    // Deletes by the given invoice Id alone; the staged entities and
                    // PurchageRegisterMasterR2 play no part.
                    returnValue = PurchageDALC.DeleteGSTPurchageRegisteredInvoiceById(remoteClient, Id, ref webexception);                   
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {

                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "TransactionBLL->PurchageRegister->DeleteGSTPurchageRegisteredInvoiceById");
                    _dialogResult = DialogResult.None;

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return returnValue;
        }

        public void AddGST_PurchageRegisterMaster()
        {
            // R1 counterpart of AddGST_2PurchageRegisterMaster. It fills the same
            // ChildPurchageRegisterMaster from the GST_PurchageRegisterMaster staging field.
            Obj_Common.FillParent(ChildPurchageRegisterMaster, DataGST_PurchageRegisterMaster);
            DataGST_PurchageRegisterMaster = Obj_Common.Create_GST_PurchageRegisterMaster();
        }

        /// <summary>
        /// Add Parent Record To List
        /// </summary>
        public void AddItemToParent()
        {
            // Passes the item-wise row to FillParent, not FillChild, then appends and restarts the
            // parent in the same call, so every call closes one record.
            Obj_Common.FillParent(ChildPurchageRegisterMaster, DataGST_ItemwisePurchageRegister);
            DataGST_ItemwisePurchageRegister = Obj_Common.Create_GST_ItemwisePurchageRegister();
            Obj_Common.FilllList(PurchageRegisterMasterR2, ChildPurchageRegisterMaster);
            ChildPurchageRegisterMaster = Obj_Common.FillNewParent();
        }

        /// <summary>
        /// Add GST_PurchageRegisterMaster
        /// </summary>
        public void AddGST_PurchageRegisterMaster2()
        {
            // Fills ParentPR2, not ChildPurchageRegisterMaster. The record reaches the list only
            // when AddPurchageRegisterRecord2 is called.
            Obj_Common.FillParent(ParentPR2, DataGST_2purchaseregistermaster);
            DataGST_2purchaseregistermaster = Obj_Common.Create_GST_2purchaseregistermaster();
        }

        /// <summary>
        /// Item Wise Parchage Register
        /// </summary>
        public void AddGST_ItemwisePurchageRegister2()
        {
            // The item row goes under ChildPurchageRegisterMaster, not ParentPR2, so it is
            // appended by the methods that append that parent.
            Obj_Common.FillChild(Obj_Common.FillIChild(ChildPurchageRegisterMaster), DataGST_2itemwisepurchaseregister);
            DataGST_2itemwisepurchaseregister = Obj_Common.Create_GST_2itemwisepurchaseregister();

        }
/// <summary>
/// Add Parent Record To List
/// </summary>
public void AddPurchageRegisterRecord2()
{
    // Appends ParentPR2 to the same PurchageRegisterMasterR2 list the other paths use, then gives
    // ParentPR2 a fresh parent.
    Obj_Common.FilllList(PurchageRegisterMasterR2, ParentPR2);
    ParentPR2 = Obj_Common.FillNewParent();

}

        /// <summary>
        /// Insert PurchageRegister 
        /// </summary>
        /// <param name="webexception">out</param>
        /// <returns>bool</returns>
        public bool InsertPurchageRegister(out BrasatiaException.BrasatiaException webexception)
        {
            // Holds the last slice result on the Oracle path, or the result of the single call
            // otherwise.
            bool returnValue = false;

            webexception = new BrasatiaException.BrasatiaException();
            // batchCount is kept outside the retry loop so a retry resumes after the slices
            // already sent.
            int batchCount = Constant.NumericZero;
            do
            {
                try
                {
                    // Cleared every pass because neither the Oracle branch nor the general catch
                    // sets _dialogResult. Both then leave a non-Retry value for the loop
                    // condition.
                    _dialogResult = DialogResult.None;
                    // Only the Oracle value is sliced here, and every other type sends the whole
                    // list serialized in one call. This is the reverse of
                    // InsertGST2PurchageRegister, which slices for MSSQL.
                    if (Constant.DatabaseType.ToLower().Equals(Constant.ORACLEDESC.ToLower()))
                    {

                        // Reconnects on every pass, so a retry after a SocketException opens a new
                        // connection before resuming.
                        bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);

                        int groupCount = Constant.NumZero;
                        // num is the slice size: the list goes out in slices of num records, with
                        // the last slice holding the remainder.
                        int num = Constant.NumeOne500;

                        // recordCount is the slice number, and starting it at the ceiling of
                        // batchCount / num resumes after slices already sent. With batchCount = 0
                        // it starts at 0; after one full slice, where batchCount = num, it starts
                        // at 1. The bound count / num + 1 gives one pass per full slice plus one
                        // for the remainder. For example, 2*num + 5 records give a bound of 3 and
                        // passes 0, 1 and 2.
                        for (int recordCount = (batchCount + num - 1) / num; recordCount < (Obj_Common.CountList(PurchageRegisterMasterR2) / num) + Constant.NumeOne; recordCount = recordCount + Constant.NumeOne)
                        {
                            // The remaining count is count - recordCount*num. For 2*num + 5
                            // records, pass 0 has 2*num + 5 > num, so it sends a full slice. Pass
                            // 1 has num + 5 > num, another full slice. Pass 2 falls to the else
                            // branch with 5.
                            if ((Obj_Common.CountList(PurchageRegisterMasterR2) - recordCount * num) > num)
                            {
                                groupCount = num;
                            }
                            else
                            {
                                if ((Obj_Common.CountList(PurchageRegisterMasterR2) - recordCount * num) > num)
                                {
                                    break;
                                }
                                // Nothing left to send ends the loop. With an empty list this
                                // happens on pass 0, so no insert call is made and returnValue
                                // stays false. An exact multiple also ends here: 2*num records
                                // reach 0 on pass 2.
                                if ((Obj_Common.CountList(PurchageRegisterMasterR2) - recordCount * num) <= Constant.NumZero)
                                {
                                    break;
                                }
                                // The final slice, which may be full: 5 in the 2*num + 5 example,
                                // or num when exactly num records remain.
                                groupCount = Obj_Common.CountList(PurchageRegisterMasterR2) - recordCount * num;
                            }
                            // Each slice is its own insert call, and a failed slice ends the loop,
                            // so returnValue and webexception tell of it.
                            returnValue = PurchageDALC.InsertGSTPurchaseRegisteredInvoice(remoteClient, GeneralFunction.GetRangeList(PurchageRegisterMasterR2, batchCount, groupCount), ref webexception);
                            if (!returnValue)
                                break;
                            // Advanced only after a successful slice. A SocketException during a
                            // slice leaves batchCount at that slice's start, and the retry sends
                            // the slice again.
                            batchCount = batchCount + groupCount;
                        }
                        // The Oracle branch has no break. After the connection closes, the loop
                        // condition reads _dialogResult, which the start of this pass cleared.
                        bllContext.CloseConnection(remoteClient);
                    }
                    else
                    {
                        // On the non-Oracle path, the whole list goes as one binary-serialized
                        // payload through the byte[] overload of
                        // InsertGSTPurchaseRegisteredInvoice.
                        byte[] btBinaryData = Obj_NetFunction.GetBinarySerialiseData(PurchageRegisterMasterR2);
                        bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                        returnValue = PurchageDALC.InsertGSTPurchaseRegisteredInvoice(remoteClient, btBinaryData, ref webexception);
                        bllContext.CloseConnection(remoteClient);
                        break;
                    }
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {
                    // Relies on the reset at the top of the try to end the loop. On the Oracle
                    // path, returnValue may already be true from earlier slices.
                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "TransactionBLL->PurchageRegister->Insert");
                }
            }
            while (_dialogResult == DialogResult.Retry);
            return returnValue;
        }

        /// <summary>
        /// Marks the R1 staging master for deletion of invoice Id and passes this instance to three
        /// PurchaseRegisterBLL fill helpers. It finally sends PurchageRegisterMasterR2, serialized,
        /// to DeleteGST2PurchageRegisteredInvoice.
        /// </summary>
        public bool DeletePurchaseRegister(Int64 Id, out BrasatiaException.BrasatiaException webexception)
        {
            bool returnValue = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // A retry repeats every step from here, including the call on the staging
                    // master and the three fill helpers.
                    DataGST_PurchageRegisterMaster.DEL_PURCHASE_REG_INVOICE_DETAILS(Id);
                    // DeleteRow is set on the staging master before the helpers run, since they
                    // receive this instance and can read it.
                    DataGST_PurchageRegisterMaster.DeleteRow = Constant.NumericOne;
                    PurchaseRegisterBLL.FillPurchageRegisterITCReversalData(this);
                    PurchaseRegisterBLL.FillPurchageRegisterExemptedGoodsData(this);
                    PurchaseRegisterBLL.FillPurchageRegisterMasterDetails(this);
                    // Serialized only after the helpers return, so anything they added to
                    // PurchageRegisterMasterR2 is part of the payload.
                    byte[] btBinaryData = Obj_NetFunction.GetBinarySerialiseData(PurchageRegisterMasterR2);
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    returnValue = PurchageDALC.DeleteGST2PurchageRegisteredInvoice(remoteClient, btBinaryData, ref webexception);
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {

                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "BrasatiaTaxUI.TransactionBLL->PurchageRegister->DeletePurchageRegisteredInvoice");
                    _dialogResult = DialogResult.None;

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return returnValue;
        }


        /// <param name="webexception"></param>
        public bool DeletePurchaseRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool returnValue = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    // Passes only the client, with no record or filter, so what is deleted depends
                    // on the DALC call.
                    returnValue = PurchageDALC.DeletePurchageRegister(remoteClient, ref webexception);                  
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {

                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "BrasatiaTaxMain->GST_PurchageRegisterMaster_BLL->DeletePurchageData");
                    _dialogResult = DialogResult.None;

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return returnValue;
        }


        /// <returns>DataSet</returns>
        public DataSet GetInvoiceListForApproval(double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, int Carry2AData, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsInvoiceList = DataBaseFunction.GetEmptyDataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    // Forwards the filters unchanged and returns the DALC's DataSet. formType,
                    // IsISD and Carry2AData are not checked here.
                    dsInvoiceList = PurchageDALC.GetPurchageRegisteredInvoiceForApproval(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, Carry2AData, ref webexception);
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {

                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "BrasatiaTaxMain->GST_PurchageRegisterMaster_BLL->GetGSTPurchageRegisteredInvoice");
                    _dialogResult = DialogResult.None;

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return dsInvoiceList;
        }

        /// <returns>DataSet</returns>
        public DataSet GetGSTR2ASettledInvoices(double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsInvoiceList = DataBaseFunction.GetEmptyDataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    // Same query pattern as GetInvoiceListForApproval, without Carry2AData.
                    dsInvoiceList = PurchageDALC.GetGSTR2ASettledInvoices(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, ref webexception);
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {

                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "BrasatiaTaxMain->GST_PurchageRegisterMaster_BLL->GetGSTPurchageRegisteredInvoice");
                    _dialogResult = DialogResult.None;

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return dsInvoiceList;
        }



        #endregion

        #region R2A_Methods
        /// <summary>
        /// The R2A debit/credit note list, sent by InsertDbCrPurchaseRegister and
        /// UpdateDbCrPurchaseRegister. It is separate from PurchageRegisterMasterR2, so note
        /// records do not mix with invoice records.
        /// </summary>
        List<EntityPChild> PurchageDebitCreditNoteMasterR2A = new List<EntityPChild>();
        /// <summary>
        /// The current note parent. AddDebitCreditNoteRegisterRecord appends it and starts a new
        /// one.
        /// </summary>
        EntityPChild ChildDebitCreditNote = new EntityPChild();
        public GST_DbCrPurchaseMaster DataGST_DbCrPurchaseMaster = new GST_DbCrPurchaseMaster();
        public GST_DbCrPurchaseDetails DataGST_DbCrPurchaseDetails = new GST_DbCrPurchaseDetails();

        /// <summary>
        /// Create GST_DebitCreditNoteRegisterMaster
        /// </summary>
        public void AddGST_DebitCreditNoteRegisterMaster()
        {
            // Same fill-and-replace step as the register path, but writing into
            // ChildDebitCreditNote.
            Obj_Common.FillParent(ChildDebitCreditNote, DataGST_DbCrPurchaseMaster);
            DataGST_DbCrPurchaseMaster = Obj_Common.Create_GST_DbCrPurchaseMaster();
        }

        /// <summary>
        /// Item Wise Debit Credit Note_Register
        /// </summary>
        public void AddGST_DebitCreditNoteDetails()
        {
            // Note detail rows go under ChildDebitCreditNote through FillIChild and FillChild.
            Obj_Common.FillChild(Obj_Common.FillIChild(ChildDebitCreditNote), DataGST_DbCrPurchaseDetails);
            DataGST_DbCrPurchaseDetails = Obj_Common.Create_GST_DbCrPurchaseDetails();
        }

        /// <summary>
        /// Add Parent Record To List
        /// </summary>
        public void AddDebitCreditNoteRegisterRecord()
        {
            // Call this after the master and every detail row of the note have been added; later
            // Add calls go to the next note.
            Obj_Common.FilllList(PurchageDebitCreditNoteMasterR2A, ChildDebitCreditNote);
            ChildDebitCreditNote = Obj_Common.FillNewParent();
        }


        /// <summary>
        /// Insert GST_Debit Credit Note 
        /// </summary>
        /// <param name="webexception">out</param>
        /// <returns>bool</returns>
        public bool InsertDbCrPurchaseRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool returnValue = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Serialized before connecting, as in UpdatePurchaseRegister, so a
                    // serialization failure does not open a connection.
                    byte[] btBinaryData = Obj_NetFunction.GetBinarySerialiseData(PurchageDebitCreditNoteMasterR2A);
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    // The DALC method is named GetInsertDbCrPurchaseRegister; its bool result
                    // becomes this method's result.
                    returnValue = PurchageDALC.GetInsertDbCrPurchaseRegister(remoteClient, btBinaryData, ref webexception);
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {
                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "BrasatiaTaxMain->GST_DebitCreditNoteRegister->InsertDrCrData");
                    _dialogResult = DialogResult.None;
                }
            }
            while (_dialogResult == DialogResult.Retry);
            return returnValue;
        }


        /// <summary>
        /// To Delete Credit Debit Note Register.
        /// </summary>
        public bool DeleteCreditDebitNoteRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool returnValue = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    returnValue = PurchageDALC.DeleteDebitCreditNoteRegister(remoteClient, ref webexception);
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {

                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "BrasatiaTaxMain->GST_DebitCreditNoteRegister->DeleteDebitCreditNoteMasterDetails");
                    _dialogResult = DialogResult.None;

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return returnValue;
        }


        /// <returns>DataSet</returns>
        public DataSet GetPurchageDrCrData(Int64 InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsInvoiceList = DataBaseFunction.GetEmptyDataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    // Queries the debit/credit data for one invoice by InvoiceId. If the call
                    // throws, the initial DataSet is returned.
                    dsInvoiceList = PurchageDALC.GetGSTPurchageDrCrData(remoteClient, InvoiceId, ref webexception);
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {

                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "BrasatiaTaxMain->GST_DebitCreditNoteRegister->GetGSTPurchageDrCrData");
                    _dialogResult = DialogResult.None;

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return dsInvoiceList;
        }



        /// <summary>
        /// To Get R2-ADbCr List For Approval.
        /// </summary>
        public DataSet GetGSTR2ADbCrListForApproval(double AssesseeId, double PremiseId, int Fyear, int Monthid, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsInvoiceList = DataBaseFunction.GetEmptyDataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    // Despite this method's name, it calls the DALC's GetGSTR2ADbCrList, while
                    // GetGSTR2ADbCrList below calls GetGSTR2ADbCrListForApproval. This one also
                    // takes no formType or Carry2AData.
                    dsInvoiceList = PurchageDALC.GetGSTR2ADbCrList(remoteClient, AssesseeId, PremiseId, Fyear, Monthid, IsISD, ref webexception);
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {

                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "BrasatiaTaxMain->GST_PurchageRegisterMaster_BLL->GetGSTR2ADbCrList");
                    _dialogResult = DialogResult.None;

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return dsInvoiceList;
        }


        public DataSet GetGSTR2ADbCrList(double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType, int IsISD, int Carry2AData, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsInvoiceList = DataBaseFunction.GetEmptyDataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    // Calls the DALC ForApproval method with formType and Carry2AData, which
                    // GetGSTR2ADbCrListForApproval above does not pass.
                    dsInvoiceList = PurchageDALC.GetGSTR2ADbCrListForApproval(remoteClient, AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, Carry2AData, ref webexception);
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {

                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "BrasatiaTaxMain->GST_PurchageRegisterMaster_BLL->GetGSTR2ADbCrListForApproval");
                    _dialogResult = DialogResult.None;

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return dsInvoiceList;
        }

        public bool UpdateDbCrPurchaseRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool returnValue = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Sends the same R2A note list as InsertDbCrPurchaseRegister, to the update
                    // DALC method instead.
                    byte[] btBinaryData = Obj_NetFunction.GetBinarySerialiseData(PurchageDebitCreditNoteMasterR2A);
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    returnValue = PurchageDALC.UpdateDbCrPurchaseRegisteredInvoice(remoteClient, btBinaryData, ref webexception);                    
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {

                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "BrasatiaTaxMain->TransactionBLL->PurchageRegister->UpdateDbCrPurchaseRegisteredInvoice");
                    _dialogResult = DialogResult.None;

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return returnValue;
        }
        /// <returns>DataSet</returns>
        public DataSet GetGSTR2ASettledNotes(Int64 AssesseeId, Int64 PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsInvoiceList = DataBaseFunction.GetEmptyDataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    // Unlike most list queries here, AssesseeId and PremiseId are Int64 rather
                    // than double.
                    dsInvoiceList = PurchageDALC.GetGSTR2ASettledNotes(remoteClient, AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, ref webexception);
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {

                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "BrasatiaTaxMain->GST_PurchageRegisterMaster_BLL->GetGSTR2ASettledInvoices");
                    _dialogResult = DialogResult.None;

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return dsInvoiceList;
        }
        public bool GetCFSData(Int64 AssesseeId, Int64 PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            bool returnValue = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    // Returns the DALC's bool rather than a DataSet. Any caught exception also
                    // leaves it false.
                    returnValue = PurchageDALC.GetCFSData(remoteClient, AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {

                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "BrasatiaTaxMain->TransactionBLL->PurchaseRegister->GetCFSData");
                    _dialogResult = DialogResult.None;

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return returnValue;
        }
        #endregion

        #region R2B_DpCr
        /// <summary>
        /// The R2B note list, sent by Insert. It is distinct from the R2A list
        /// PurchageDebitCreditNoteMasterR2A.
        /// </summary>
        List<EntityPChild> PurchageDebitCreditNoteMasterR2 = new List<EntityPChild>();
        /// <summary>
        /// All six Add methods in this region write into this one parent, whichever of the dup,
        /// GST_DbCr or dump entity types they stage.
        /// </summary>
        EntityPChild ChildDebitCreditNoteR2 = new EntityPChild();
        /// <summary>
        /// Staging entities for each variant. Every Add method below hands one to Obj_Common and
        /// replaces it with a new instance from the matching Create method.
        /// </summary>
        public GST2_DbCrPurchaseRegister DataGST2_DbCrPurchaseMaster = new GST2_DbCrPurchaseRegister();
        public GST2_DbCrPurchaseDetails DataGST2_DbCrPurchaseDetails = new GST2_DbCrPurchaseDetails();
        public GST2_DbCrPurchaseRegister_dup DataGST2_DbCrPurchaseRegister_dup = new GST2_DbCrPurchaseRegister_dup();
        public GST2_DbCrPurchaseDetails_dup DataGST2_DbCrPurchaseDetails_dup = new GST2_DbCrPurchaseDetails_dup();
        /// <summary>
        /// These two share types with DataGST_DbCrPurchaseMaster and DataGST_DbCrPurchaseDetails in
        /// the R2A region. They are separate fields, though, and feed ChildDebitCreditNoteR2
        /// instead.
        /// </summary>
        public GST_DbCrPurchaseMaster Data_GST_DbCrPurchaseMaster = new GST_DbCrPurchaseMaster();
        public GST_DbCrPurchaseDetails Data_GST_DbCrPurchaseDetails = new GST_DbCrPurchaseDetails();
        public GST_2DbCrPurchaseRegister_Dump Data_GST_2DbCrPurchaseRegister_Dump = new GST_2DbCrPurchaseRegister_Dump();
        public GST_2DbCrPurchaseDetails_Dump Data_GST_2DbCrPurchaseDetails_Dump = new GST_2DbCrPurchaseDetails_Dump();


        /// <summary>
        /// Create GST_DebitCreditNoteRegisterMaster
        /// </summary>
        public void AddGST_DebitCreditNoteRegister_dup()
        {
            // The dup master goes into the R2B parent. Its replacement comes from
            // CreateParent_DbCrPurchaseRegister_dup rather than a Create_ method.
            Obj_Common.FillParent(ChildDebitCreditNoteR2, DataGST2_DbCrPurchaseRegister_dup);
            DataGST2_DbCrPurchaseRegister_dup = Obj_Common.CreateParent_DbCrPurchaseRegister_dup();
        }

        /// <summary>
        /// Item Wise Debit Credit Note_Register
        /// </summary>
        public void AddGST_DebitCreditNoteDetails_dup()
        {
            // Dup detail rows attach under the R2B parent through FillIChild and FillChild.
            Obj_Common.FillChild(Obj_Common.FillIChild(ChildDebitCreditNoteR2), DataGST2_DbCrPurchaseDetails_dup);
            DataGST2_DbCrPurchaseDetails_dup = Obj_Common.CreateChild_DbCrPurchaseDetails_dup();
        }

        public void AddGST2A_DrCrNoteDetails()
        {
            // Uses the R2A detail entity type but writes into the R2B parent,
            // ChildDebitCreditNoteR2.
            Obj_Common.FillChild(Obj_Common.FillIChild(ChildDebitCreditNoteR2), Data_GST_DbCrPurchaseDetails);
            Data_GST_DbCrPurchaseDetails = Obj_Common.Create_GST_DbCrPurchaseDetails();
        }

        public void AddGST2ADrCrNoteMaster()
        {
            // Uses the R2A master entity type but fills the R2B parent, so it can share a record
            // with the dup and dump rows.
            Obj_Common.FillParent(ChildDebitCreditNoteR2, Data_GST_DbCrPurchaseMaster);
            Data_GST_DbCrPurchaseMaster = Obj_Common.Create_GST_DbCrPurchaseMaster();
        }

        public void AddGST2_DrCrNoteDetailsDump()
        {
            // Dump detail rows attach under the same R2B parent as the dup and GST_DbCr rows.
            Obj_Common.FillChild(Obj_Common.FillIChild(ChildDebitCreditNoteR2), Data_GST_2DbCrPurchaseDetails_Dump);
            Data_GST_2DbCrPurchaseDetails_Dump = Obj_Common.Create_GST_2DbCrPurchaseDetails_Dump();
        }

        public void AddGST2ADrCrNoteMasterDump()
        {
            // The dump master is written into the R2B parent, and its staging field is replaced
            // from Create_GST_2DbCrPurchaseRegister_Dump.
            Obj_Common.FillParent(ChildDebitCreditNoteR2, Data_GST_2DbCrPurchaseRegister_Dump);
            Data_GST_2DbCrPurchaseRegister_Dump = Obj_Common.Create_GST_2DbCrPurchaseRegister_Dump();
        }

        /// <returns>bool</returns>
        public bool Insert(out BrasatiaException.BrasatiaException webexception)
        {
            bool returnValue = false;
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // Serializes PurchageDebitCreditNoteMasterR2, the R2B list, not the R2A list
                    // that InsertDbCrPurchaseRegister sends.
                    byte[] btBinaryData = Obj_NetFunction.GetBinarySerialiseData(PurchageDebitCreditNoteMasterR2);
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    // Goes through PurchageDebitCreditNoteDALC; every other database method in
                    // this class uses PurchageDALC.
                    returnValue = PurchageDebitCreditNoteDALC.InsertDbCrPurchaseRegister(remoteClient, btBinaryData, ref webexception);
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {
                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "BrasatiaTaxMain->GST2_DebitCreditNoteRegister->InsertDrCrData");
                    _dialogResult = DialogResult.None;
                }
            }
            while (_dialogResult == DialogResult.Retry);
            return returnValue;
        }

        public DataSet GetDrCrListForCompare(double AssesseeId, double PremiseId, int Fyear, int MonthId, int Carry2AData, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsInvoiceList = DataBaseFunction.GetEmptyDataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    // Carry2AData is forwarded unchanged; the DataSet comes back as the DALC built
                    // it.
                    dsInvoiceList = PurchageDALC.GetDrCrListForCompare(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, Carry2AData, ref webexception);
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {

                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "TransactionBLL->PurchageRegister->GetDrCrListForCompare");
                    _dialogResult = DialogResult.None;

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return dsInvoiceList;
        }

        public DataSet GetGSTR2SettledNotes(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsInvoiceList = DataBaseFunction.GetEmptyDataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    // Takes Int64 ids like GetGSTR2ASettledNotes, but no formType or IsISD.
                    dsInvoiceList = PurchageDALC.GetGSTR2SettledNotes(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {

                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "TransactionBLL->PurchageRegister->GetGSTR2SettledNotes");
                    _dialogResult = DialogResult.None;

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return dsInvoiceList;
        }



        #endregion

        #region R2B_Methods
        /// <summary>
        /// DataGST_PurchageRegisterMaster2B and DataGST_ItemwisePurchageRegister2B start null. The
        /// Add methods below pass them as they stand on the first call and reset them from
        /// Obj_Common afterwards.
        /// </summary>
        public GST_PurchageRegisterMaster2B DataGST_PurchageRegisterMaster2B;
        public GST_ItemwisePurchageRegister2B DataGST_ItemwisePurchageRegister2B;
        public GST_DbCrPurchaseMaster2B Data_GST_DbCrPurchaseMaster2B;
        public GST_DbCrPurchaseDetails2B Data_GST_DbCrPurchaseDetails2B;

        public void AddGST_PurchageRegisterMaster2B()
        {
            // The 2B master goes into the same ChildPurchageRegisterMaster as the R1 and R2 paths.
            Obj_Common.FillParent(ChildPurchageRegisterMaster, DataGST_PurchageRegisterMaster2B);
            DataGST_PurchageRegisterMaster2B = Obj_Common.Create_GST_PurchageRegisterMaster2B();
        }
        public void AddItemToParent2B()
        {
            // As in AddItemToParent, the item row goes through FillParent, and the parent is
            // appended to the shared PurchageRegisterMasterR2 in the same call.
            Obj_Common.FillParent(ChildPurchageRegisterMaster, DataGST_ItemwisePurchageRegister2B);
            DataGST_ItemwisePurchageRegister2B = Obj_Common.Create_GST_ItemwisePurchageRegister2B();
            Obj_Common.FilllList(PurchageRegisterMasterR2, ChildPurchageRegisterMaster);
            ChildPurchageRegisterMaster = Obj_Common.FillNewParent();
        }

     


        public DataSet Get2BInvoiceListForApproval(double AssesseeId, double PremiseId, int Fyear, int MonthId, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsInvoiceList = DataBaseFunction.GetEmptyDataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    // Calls the DALC overload that takes no Carry2AData, passing null as the
                    // argument after webexception.
                    dsInvoiceList = PurchageDALC.GetPurchageRegisteredInvoiceForApproval(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, formType, IsISD, ref webexception, null);
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {

                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "BrasatiaTaxMain->GST_PurchageRegisterMaster_BLL->GetGSTPurchageRegisteredInvoice");
                    _dialogResult = DialogResult.None;

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return dsInvoiceList;
        }


        /// <summary>
        /// To Get R2B-DbCr List For Approval.
        /// </summary>
        public DataSet GetGSTR2BDbCrList(double AssesseeId, double PremiseId, int Fyear, int Monthid, int formType, int IsISD, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsInvoiceList = DataBaseFunction.GetEmptyDataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool isDBConnected = bllContext.ConnectDatabase(remoteClient, ClientDBName);
                    // Uses the same DALC method name as GetGSTR2ADbCrList, but through the
                    // overload that takes null after webexception and no Carry2AData.
                    dsInvoiceList = PurchageDALC.GetGSTR2ADbCrListForApproval(remoteClient, AssesseeId, PremiseId, Fyear, Monthid, formType, IsISD, ref webexception, null);
                    bllContext.CloseConnection(remoteClient);
                    break;
                }
                catch (System.Net.Sockets.SocketException)
                {
                    _dialogResult = Constant.ShowServerNotFoundMSG(this);
                    if (_dialogResult == DialogResult.Retry)
                    {
                        continue;
                    }
                    else
                    {
                        Constant.ExitApplicationWhenNetworkNotFound(this);
                    }

                }
                catch (Exception ex)
                {

                    DialogResult dialogResult1 = Constant.ShowErrorMSG(this, ex, "BrasatiaTaxMain->GST_PurchageRegisterMaster_BLL->GetGSTR2ADbCrListForApproval");
                    _dialogResult = DialogResult.None;

                }
            }
            while (_dialogResult == DialogResult.Retry);
            return dsInvoiceList;
        }
        #endregion
    }
}
