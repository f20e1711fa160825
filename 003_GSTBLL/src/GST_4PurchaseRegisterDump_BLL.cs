/*
 * Collects purchase-register entities into a batch, sends them to the database through the GSTdalc
 * purchase-register classes, and reads invoice lists, invoice data and reports back as DataSets.
 * The Add methods put master objects into a shared childentity and add item objects to a master's
 * Child or to childentity. Three record methods then push childentity into lstEntityP, which
 * InsertPurchaseRegister, UpdateGST4purchaseRegister and Insert send. Callers fill the public
 * Data* objects before each Add call, because every Add method replaces the object it has just
 * added with a new instance. Every database method opens the connection, makes one DAL call and
 * closes it, and repeats the attempt while the shared DR field holds Retry after a socket error.
 */
using System;
using System.Collections.Generic;

using System.Data;
using BrasatiaException;
using System.Security.Cryptography;
using System.Windows.Forms;
using System.Net.Sockets;

using System.IO;

using GSTDALC;
using GSTUtility;
using GSTEntity;

namespace GSTBLL
{
    public partial class GST_4PurchaseRegisterDump_BLL : bll_UtilFunction
    {
        private BrasatiaException.BrasatiaException exception_Class;
        /// <summary>
        /// Holds the dialog result from the last error prompt and is shared by every database
        /// method. Each do-while loop repeats only while it equals Retry, and a general exception
        /// sets it to None so the loop ends.
        /// </summary>
        private DialogResult DR;
        /// <summary>
        /// The batch that the insert and update methods send. Each entry is one childentity pushed
        /// by AddPurchaseRegisterRecord, AddPurchageRegisterRecord_Comp or
        /// AddPurchageRegisterRecordDump_Comp.
        /// </summary>
        private List<EntityPChild> lstEntityP= new List<EntityPChild>();
        /// <summary>
        /// The group being built. The master Add methods add master objects to it, and registered
        /// item rows reach it through Ref(), until a record method moves it into lstEntityP and
        /// starts a new one.
        /// </summary>
        private EntityPChild childentity = new EntityPChild();

        public GST_4PurchaseRegisterMaster DataGST_4PurchaseRegisterMaster;
        public GST_4ItemwisePurchageRegister DataGST_4ItemwisePurchaseRegister;
        public GST_PurchageRegisterMaster DataGST_PurchageRegisterMaster;
        public GST_ItemwisePurchageRegister DataGST_ItemwisePurchageRegister;

        // DUMP
        public GST_4PurchaseRegisterMasterDump DataGST_4PurchaseRegisterMasterDump;
        public GST_4ItemwisePurchageRegisterDump DataGST_4ItemwisePurchageRegisterDump;

        /// <summary>
        /// Creates every working master and item object up front, so the item Add methods can reach
        /// a master's Child before any master Add call.
        /// </summary>
        public GST_4PurchaseRegisterDump_BLL()
        {
            #region dump
            DataGST_4PurchaseRegisterMasterDump = new GST_4PurchaseRegisterMasterDump();
            DataGST_4ItemwisePurchageRegisterDump = new GST_4ItemwisePurchageRegisterDump();
            #endregion dump


            DataGST_4PurchaseRegisterMaster = new GST_4PurchaseRegisterMaster();
            DataGST_4ItemwisePurchaseRegister = new GST_4ItemwisePurchageRegister();

            DataGST_PurchageRegisterMaster = new GST_PurchageRegisterMaster();
            DataGST_ItemwisePurchageRegister = new GST_ItemwisePurchageRegister();

        }


        public void AddGST_4PurchaseRegisterMasterDump()
        {
            // Adds the dump master to childentity only. childentity is not pushed into lstEntityP
            // here, so a record method must follow for it to be sent.
            routine_AddEntity(childentity, DataGST_4PurchaseRegisterMasterDump);
            // A new instance replaces the one just added, so the caller's next writes go to a new
            // master rather than to the one already in childentity.
            DataGST_4PurchaseRegisterMasterDump = new GST_4PurchaseRegisterMasterDump();

        }

        public void AddGST_4ItemwisePurchaseRegisterDump()
        {
            // Item rows go into the current dump master's Child, so they must be added before that
            // master is added. That call replaces DataGST_4PurchaseRegisterMasterDump, and any
            // later items would land on the new master.
            routine_AddEntity2(DataGST_4PurchaseRegisterMasterDump.Child, DataGST_4ItemwisePurchageRegisterDump);
            DataGST_4ItemwisePurchageRegisterDump = new GST_4ItemwisePurchageRegisterDump();
        }

        public void AddPurchageRegisterRecordDump_Comp()
        {
            // Finishes one dump record: the master goes into childentity, childentity goes into
            // lstEntityP, and then both are replaced. The order matters, because resetting first
            // would push a new group without this master.
            routine_AddEntity(childentity, DataGST_4PurchaseRegisterMasterDump);
            routine_AddEntity(lstEntityP, childentity);
            DataGST_4PurchaseRegisterMasterDump = new GST_4PurchaseRegisterMasterDump();
            childentity = new EntityPChild();
        }

      
        #region NEW ADDED COMPOSITION DEALER_ROUND2B

       // ADD COMPOSITION

        public void AddGST_ItemwisePurchageRegister2A()
        {
            // Adds the item to the current GST_PurchageRegisterMaster's Child, and
            // AddGST_PurchageRegister2A later adds that master to childentity.
            routine_AddEntity2(DataGST_PurchageRegisterMaster.Child, DataGST_ItemwisePurchageRegister);
            DataGST_ItemwisePurchageRegister = new GST_ItemwisePurchageRegister();

        }

        public void AddGST_PurchageRegister2A()
        {
            // Only adds the master to childentity. AddPurchaseRegisterRecord is still needed to
            // put childentity into lstEntityP.
            routine_AddEntity(childentity, DataGST_PurchageRegisterMaster);
            
            DataGST_PurchageRegisterMaster = new GST_PurchageRegisterMaster();

        }

        // ADD REGISTERED

        public void AddGST_4PurchaseRegisterMaster()
        {

            // The master joins childentity and is then replaced. Its items are added through
            // childentity.Ref() by AddGST_4ItemwisePurchaseRegister, not to this master's Child.
            routine_AddEntity(childentity, DataGST_4PurchaseRegisterMaster);
            DataGST_4PurchaseRegisterMaster = new GST_4PurchaseRegisterMaster();

        }
        public void AddGST_4ItemwisePurchaseRegister()
        {

            // The item is added through childentity.Ref() rather than to a master's Child, so it
            // does not depend on which master object is current.
            routine_AddEntity2(childentity.Ref(), DataGST_4ItemwisePurchaseRegister);
            DataGST_4ItemwisePurchaseRegister = new GST_4ItemwisePurchageRegister();


        }

        public void AddPurchaseRegisterRecord()
        {

            // Pushes the finished group into lstEntityP and starts a new childentity for the next
            // record.
            routine_AddEntity(lstEntityP, childentity);
            childentity = new EntityPChild();

        }

        public void AddGST_ItemwisePurchageRegister_Comp()
        {

            // Items go to the current master's Child, and AddPurchageRegisterRecord_Comp then adds
            // that master and pushes the group.
            routine_AddEntity2(DataGST_4PurchaseRegisterMaster.Child, DataGST_4ItemwisePurchaseRegister);
            DataGST_4ItemwisePurchaseRegister = new GST_4ItemwisePurchageRegister();

        }


        public void AddPurchageRegisterRecord_Comp()
        {
            // Follows the same order as AddPurchageRegisterRecordDump_Comp, but for the
            // GST_4PurchaseRegisterMaster object.
            routine_AddEntity(childentity, DataGST_4PurchaseRegisterMaster);
            routine_AddEntity(lstEntityP, childentity);
            DataGST_4PurchaseRegisterMaster = new GST_4PurchaseRegisterMaster();
            childentity = new EntityPChild();
        }


        #endregion NEW ADDED COMPOSITION DEALER_ROUND2B



        #region DUMP

        /// <summary>
        /// Serializes all of lstEntityP with ConvertObjectToBytes and sends the bytes to the dump
        /// insert. It returns the DAL flag, or false if no DAL call completed.
        /// </summary>
        public bool InsertPurchaseRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool flag = false;
            // Gives webexception a value before any call. It is an out parameter, and the DAL call
            // may never run if connecting throws.
            webexception = BrasatiaException.BrasatiaException.Exception_Ret_Val();

            // On success the loop breaks. A socket error asks the user: Ignore returns at once,
            // any other answer is logged and DR is tested, so Retry repeats the whole attempt. Any
            // other exception is reported and DR is set to None, so the loop ends.
            do
            {
                try
                {

                    // Serializing inside the try means a serialization error is reported like any
                    // other exception, and the insert is not attempted.
                    byte[] data = GSTEntity.bll_GSTclsOLEHandler.ConvertObjectToBytes(lstEntityP);
                    open_Connection(remoteClient, bll_UtilFunction.ClientDBName);
                    flag = GSTdalc_4PurchaseRegisterDump.InsertPurchageRegisterDump(remoteClient, data, out webexception);
                    close_Connection(remoteClient);

                }

                catch (SocketException ex)
                { DR = routine_Ask(this); if (DR == System.Windows.Forms.DialogResult.Ignore) { { return flag; } } else { routine_Log(this); } continue; }

                catch (Exception ex)
                { DialogResult Dr = routine_AddException(this, ex, "Insert"); DR = DialogResult.None; continue; }

                break;
            }
            while (DR == System.Windows.Forms.DialogResult.Retry);

            return flag;
        }
        #endregion DUMP

        //SEARCH INVOICE

        public DataSet GetInvoiceData(Int64 InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {


            // Starts empty, so Ignore or a general exception on the first attempt returns an empty
            // DataSet rather than null.
            DataSet dstmp = new DataSet();
            webexception = BrasatiaException.BrasatiaException.Exception_Ret_Val();


            do
            {
                try
                {
                    open_Connection(remoteClient, bll_UtilFunction.ClientDBName);
                    dstmp = GSTdalc_4PurchaseRegisterDump.GetInvoiceData(remoteClient, InvoiceId, out webexception);
                    close_Connection(remoteClient);

                }
                catch (SocketException ex)
                { DR = routine_Ask(this); if (DR == System.Windows.Forms.DialogResult.Ignore) { return dstmp; } else { routine_Log(this); } continue; }
                catch (Exception ex)
                { DialogResult Dr = routine_AddException(this, ex, "Insert"); DR = DialogResult.None; continue; }

                break;
            }
            while (DR == System.Windows.Forms.DialogResult.Retry);

            return dstmp;
        }

        //INVOICE LIST

        public DataSet GetInvoiceList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Uses the same connect, call, close and retry steps as GetInvoiceData. The result
            // stays empty unless the DAL call returned.
            DataSet dstmp = new DataSet();
            webexception = BrasatiaException.BrasatiaException.Exception_Ret_Val();

            do
            {
                try
                {
                    open_Connection(remoteClient, bll_UtilFunction.ClientDBName);
                    dstmp = GSTdalc_4PurchaseRegisterDump.GetInvoiceList(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    close_Connection(remoteClient);

                }

                catch (SocketException ex)
                { DR = routine_Ask(this); if (DR == System.Windows.Forms.DialogResult.Ignore) { return dstmp; } else { routine_Log(this); } continue; }
                catch (Exception ex)
                { DialogResult Dr = routine_AddException(this, ex, "Insert"); DR = DialogResult.None; continue; }

                break;
            }
            while (DR == System.Windows.Forms.DialogResult.Retry);

            return dstmp;
        }


        /// <summary>
        /// Returns the DAL flag for the given assessee, premise, year and month. It is false when
        /// the user ignores a socket error or a general exception ends the loop.
        /// </summary>
        public bool GetInvoicelistCheck(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            bool flag = false;
            webexception = BrasatiaException.BrasatiaException.Exception_Ret_Val();

            do
            {
                try
                {
                    open_Connection(remoteClient, bll_UtilFunction.ClientDBName);
                    flag = GSTdalc_4PurchaseRegisterDump.GetInvoicelistCheck(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    close_Connection(remoteClient);

                }

                catch (SocketException ex)
                { DR = routine_Ask(this); if (DR == System.Windows.Forms.DialogResult.Ignore) { return flag; } else { routine_Log(this); } continue; }
                catch (Exception ex)
                { DialogResult Dr = routine_AddException(this, ex, "Insert"); DR = DialogResult.None; continue; }

                break;
            }
            while (DR == System.Windows.Forms.DialogResult.Retry);

            return flag;
        }


        /// <summary>
        /// Passes the party, invoice id and invoice number, with assessee, premise and year, to the
        /// DAL check and returns its flag. The flag is false when no check completed.
        /// </summary>
        public bool IsInvoiceExist(Int64 PartyID, Int64 InvId, string InvoiceNo, double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            bool flag = false;
            webexception = BrasatiaException.BrasatiaException.Exception_Ret_Val();

            do
            {
                try
                {
                    open_Connection(remoteClient, bll_UtilFunction.ClientDBName);
                    flag = GSTdalc_4PurchaseRegisterDump.IsInvoiceExist(remoteClient, PartyID, InvId, InvoiceNo, AssesseeId, PremiseId, Fyear, out webexception);
                    close_Connection(remoteClient);

                }
                catch (SocketException ex)
                { DR = routine_Ask(this); if (DR == System.Windows.Forms.DialogResult.Ignore) { return flag; } else { routine_Log(this); } continue; }
                catch (Exception ex)
                { DialogResult Dr = routine_AddException(this, ex, "Insert"); DR = DialogResult.None; continue; }

                break;
            }
            while (DR == System.Windows.Forms.DialogResult.Retry);

            return flag;
        }


        /// <summary>
        /// Takes Int64 ids and an IsError value and passes them straight to the DAL with year and
        /// month. Here webexception is an out parameter, not ref as in GetInvoiceList.
        /// </summary>
        public DataSet GetInvoiceListData(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, int IsError, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet dstmp = new DataSet();
            webexception = BrasatiaException.BrasatiaException.Exception_Ret_Val();

            do
            {
                try
                {
                    open_Connection(remoteClient, bll_UtilFunction.ClientDBName);
                    dstmp = GSTdalc_4PurchaseRegisterDump.GetInvoiceListData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, IsError, out webexception);
                    close_Connection(remoteClient);

                }

                catch (SocketException ex)
                { DR = routine_Ask(this); if (DR == System.Windows.Forms.DialogResult.Ignore) { return dstmp; } else { routine_Log(this); } continue; }
                catch (Exception ex)
                { DialogResult Dr = routine_AddException(this, ex, "Insert"); DR = DialogResult.None; continue; }

                break;
            }
            while (DR == System.Windows.Forms.DialogResult.Retry);

            return dstmp;
        }

        //UPDATE
        public bool UpdateGST4purchaseRegister(out BrasatiaException.BrasatiaException webexception)
        {

            // Sends the same serialized lstEntityP as InsertPurchaseRegister but to the update
            // call, so the batch must be built with the Add methods first.
            bool flag = false;
            webexception = BrasatiaException.BrasatiaException.Exception_Ret_Val();

            do
            {
                try
                {

                    byte[] data = GSTEntity.bll_GSTclsOLEHandler.ConvertObjectToBytes(lstEntityP);
                    open_Connection(remoteClient, bll_UtilFunction.ClientDBName);
                    flag = GSTdalc_4PurchaseRegisterDump.UpdateGST4purchaseRegister(remoteClient, data, out webexception);
                    close_Connection(remoteClient);

                }
                catch (SocketException ex)
                { DR = routine_Ask(this); if (DR == System.Windows.Forms.DialogResult.Ignore) { return flag; } else { routine_Log(this); } continue; }
                catch (Exception ex)
                { DialogResult Dr = routine_AddException(this, ex, "Insert"); DR = DialogResult.None; continue; }

                break;
            }
            while (DR == System.Windows.Forms.DialogResult.Retry);

            return flag;
        }


        //INVOICE QUARTERLY

        public DataSet GetInvoiceListQuarterly(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Quarterly list for the given month, with the same retry steps and an empty DataSet
            // on failure.
            DataSet dstmp = new DataSet();
            webexception = BrasatiaException.BrasatiaException.Exception_Ret_Val();

            do
            {
                try
                {
                    open_Connection(remoteClient, bll_UtilFunction.ClientDBName);
                    dstmp = GSTdalc_4PurchaseRegisterDump.GetInvoiceListQuarterly(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    close_Connection(remoteClient);

                }

                catch (SocketException ex)
                { DR = routine_Ask(this); if (DR == System.Windows.Forms.DialogResult.Ignore) { return dstmp; } else { routine_Log(this); } continue; }
                catch (Exception ex)
                { DialogResult Dr = routine_AddException(this, ex, "Insert"); DR = DialogResult.None; continue; }

                break;
            }
            while (DR == System.Windows.Forms.DialogResult.Retry);

            return dstmp;
        }

        /// <summary>
        /// status is passed unchanged to GetReportData along with the period and ids.
        /// </summary>
        public DataSet GetReport(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, int status, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dstmp = new DataSet();
            webexception = BrasatiaException.BrasatiaException.Exception_Ret_Val();

            do
            {
                try
                {
                    open_Connection(remoteClient, bll_UtilFunction.ClientDBName);
                    dstmp = GSTdalc_4PurchaseRegisterDump.GetReportData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, status, out webexception);
                    close_Connection(remoteClient);

                }

                catch (SocketException ex)
                { DR = routine_Ask(this); if (DR == System.Windows.Forms.DialogResult.Ignore) { return dstmp; } else { routine_Log(this); } continue; }
                catch (Exception ex)
                { DialogResult Dr = routine_AddException(this, ex, "Insert"); DR = DialogResult.None; continue; }

                break;
            }
            while (DR == System.Windows.Forms.DialogResult.Retry);

            return dstmp;
        }

        /// <summary>
        /// Sends lstEntityP in one of three ways, chosen by whether bll_GSTclsFeature.Folder
        /// returns true for the folder under Application.StartupPath named by
        /// General.licensefolder. If it does, the entity list goes to the non-dump insert, in
        /// chunks when large. If not, the list is serialized and sent to the dump insert.
        /// </summary>
        public bool Insert(out BrasatiaException.BrasatiaException webexception)
        {
            bool flag = false;
            webexception = BrasatiaException.BrasatiaException.Exception_Ret_Val();
            // SP counts entities already sent and is declared outside the retry loop. After a
            // socket error and Retry, the chunk loop therefore resumes after the last chunk that
            // succeeded instead of starting over.
            int SP = 0;
            // Unlike the other methods, Ignore does not return from the catch here. It falls to
            // the loop test, which ends the loop because DR is not Retry, so the caller gets the
            // same flag.
            do
            {
                try
                {
                    if (bll_GSTclsFeature.Folder(System.IO.Path.Combine(Application.StartupPath, General.licensefolder)))
                   
                    {
                        // Chunking starts only when GetClientClassCnt reports more than 15000;
                        // smaller batches go in one call.
                        int Nchild = 15000; int i = 0;
                        if (GSTEntity.bll_GSTclsOLEHandler.GetClientClassCnt(lstEntityP) > Nchild)
                        {
                            open_Connection(remoteClient, bll_UtilFunction.ClientDBName);
                            int Ep = 0;
                            // The start index is SP rounded up to whole chunks: SP 0 gives i 0,
                            // and SP 30000 gives (30000+14999)/15000 = 2. Because i stops below 5,
                            // this loop sends at most five chunks.
                            for (i = (SP + Nchild - 1) / Nchild; i < 5; i++)
                            {
                                // Ep is the size of chunk i: a full 15000 while more than that
                                // remains, otherwise the remainder, and zero remaining ends the
                                // loop. With a count of 30000, i 0 sends 15000, i 1 sends the
                                // remaining 15000, and i 2 finds 0 and stops.
                                if (GSTEntity.bll_GSTclsOLEHandler.GetClientClassCnt(lstEntityP) - i * Nchild > Nchild)
                                    Ep = Nchild;
                                else if (GSTEntity.bll_GSTclsOLEHandler.GetClientClassCnt(lstEntityP) - i * Nchild <= Nchild)
                                { if (GSTEntity.bll_GSTclsOLEHandler.GetClientClassCnt(lstEntityP) - i * Nchild == 0) break; else Ep = GSTEntity.bll_GSTclsOLEHandler.GetClientClassCnt(lstEntityP) - i * Nchild; }
                                // The loop stops at the first chunk that fails, so flag and
                                // webexception tell of it.
                                flag = GSTDalc_4PurchaseRegister.InsertPurchageRegister(remoteClient, GSTUtility.c_GSTclsCommon.SliceList(lstEntityP, SP, Ep), out webexception);
                                if (!flag)
                                    break;
                                // Moves the start forward only after a successful chunk, so the
                                // next SliceList begins where this one ended.
                                SP = SP + Ep;
                            }
                            close_Connection(remoteClient);
                        }
                        else
                        {
                            open_Connection(remoteClient, bll_UtilFunction.ClientDBName);
                            // The small-batch path passes the entity list itself, not bytes, to
                            // the non-dump insert.
                            flag = GSTDalc_4PurchaseRegister.InsertPurchageRegister(remoteClient, lstEntityP, out webexception);
                        }

                    }
                    else
                    {
                        // This path serializes the batch and sends it to the dump insert, as
                        // InsertPurchaseRegister does.
                        byte[] data = GSTEntity.bll_GSTclsOLEHandler.ConvertObjectToBytes(lstEntityP);
                        open_Connection(remoteClient, bll_UtilFunction.ClientDBName);
                        flag = GSTdalc_4PurchaseRegisterDump.InsertPurchageRegisterDump(remoteClient, data, out webexception);
                        close_Connection(remoteClient);
                    }

                }

                catch (SocketException ex)
                { DR = routine_Ask(this); if (DR == System.Windows.Forms.DialogResult.Ignore) { } else { routine_Log(this); } continue; }

                catch (Exception ex)
                { DialogResult Dr = routine_AddException(this, ex, "Insert"); DR = DialogResult.None; continue; }

                break;
            }
            while (DR == System.Windows.Forms.DialogResult.Retry);

            return flag;
        }


        #region FOR DUMPING PURPOSE

        /// <summary>
        /// Composition-dealer dump list for the given period, with the same retry steps and an
        /// empty DataSet on failure.
        /// </summary>
        public DataSet GetDumpInvoiceList_CompositionDealer(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dstmp = new DataSet();
            webexception = BrasatiaException.BrasatiaException.Exception_Ret_Val();

            do
            {
                try
                {
                    open_Connection(remoteClient, bll_UtilFunction.ClientDBName);
                    dstmp = GSTdalc_4PurchaseRegisterDump.GetDumpInvoiceList_CompositionDealer(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    close_Connection(remoteClient);

                }

                catch (SocketException ex)
                { DR = routine_Ask(this); if (DR == System.Windows.Forms.DialogResult.Ignore) { return dstmp; } else { routine_Log(this); } continue; }
                catch (Exception ex)
                { DialogResult Dr = routine_AddException(this, ex, "Insert"); DR = DialogResult.None; continue; }

                break;
            }
            while (DR == System.Windows.Forms.DialogResult.Retry);

            return dstmp;
        }

        /// <summary>
        /// Works like the composition-dealer list but reads through GetDumpInvoiceListR2.
        /// </summary>
        public DataSet GetDumpInvoiceListR2(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dstmp = new DataSet();
            webexception = BrasatiaException.BrasatiaException.Exception_Ret_Val();

            do
            {
                try
                {
                    open_Connection(remoteClient, bll_UtilFunction.ClientDBName);
                    dstmp = GSTdalc_4PurchaseRegisterDump.GetDumpInvoiceListR2(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, out webexception);
                    close_Connection(remoteClient);

                }

                catch (SocketException ex)
                { DR = routine_Ask(this); if (DR == System.Windows.Forms.DialogResult.Ignore) { return dstmp; } else { routine_Log(this); } continue; }
                catch (Exception ex)
                { DialogResult Dr = routine_AddException(this, ex, "Insert"); DR = DialogResult.None; continue; }

                break;
            }
            while (DR == System.Windows.Forms.DialogResult.Retry);

            return dstmp;
        }

        #endregion FOR DUMPING PURPOSE

    }



}
