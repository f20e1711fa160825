/*
 * Collects purchase register records into a list of parent-child entities, sends them to the
 * remote client for insert or update, and fetches dump invoice lists. Callers fill an item object
 * and call one of the Add...Itemwise methods to attach it to the current master's Child list. They
 * then call the matching Add...Record method, which wraps that master in ObjEPC and pushes it onto
 * lstEPC. Each Add step swaps in a fresh object for the next entry. Insert, UpdatePurchaseRegister
 * and InsertGenericList send data after ClientDBPasskey selects the client database, then commit.
 * Every remote call runs in a do-while loop that repeats only when the user answers Yes after a
 * socket error.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTUtility;
using GSTEntity;
using GSTDALC;
using System.Windows.Forms;

namespace GSTBLL
{
    public partial class GST_2PurchaseRegisterDump_BLL : bll_UtilFunction
    {

        /// <summary>
        /// Each method below takes its own webexception parameter, which hides this field inside
        /// that method.
        /// </summary>
        private BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Shared retry answer for all the loops below. Only the SocketException handlers can leave
        /// it at Yes (through AskToTryAgain), and only Yes makes a loop run again. A clean pass
        /// leaves by break, so a value left from an earlier call never causes a repeat.
        /// </summary>
        private DialogResult TryAgain;
        /// <summary>
        /// A local parameter object which holds the object of EntityPChild entity or class which is used or wraped in method or function prototype.
        /// </summary>
        private List<EntityPChild> lstEPC = new List<EntityPChild>();

        /// <summary>
        /// Parent-child wrapper being built. An Add...Record method places a master into it, pushes
        /// it onto lstEPC, then replaces it with a new instance from DataObjEPC.
        /// </summary>
        private EntityPChild ObjEPC = new EntityPChild();

        /// <summary>
        /// Three master/item pairs, one per record kind: the GST_2 register, its dump form, and the
        /// GST_PurchageRegister form used by the 2A methods. Each item is attached to its own
        /// master's Child list, so all items of a record must be added before that master is passed
        /// to its Add...Record method.
        /// </summary>
        public GST_2purchaseregistermaster DataGST_2PurchageRegisterMaster = new GST_2purchaseregistermaster();
        public GST_2itemwisepurchaseregister DataGST_2ItemwisepurchaseRegister = new GST_2itemwisepurchaseregister();

        public GST_2purchaseregistermasterDump DataGST_2purchaseregistermasterDump = new GST_2purchaseregistermasterDump();
        public GST_2itemwisepurchaseregisterDump DataGST_2itemwisepurchaseregisterDump = new GST_2itemwisepurchaseregisterDump();

        public GST_PurchageRegisterMaster DataGST_PurchageRegisterMaster = new GST_PurchageRegisterMaster();
        public GST_ItemwisePurchageRegister DataGST_ItemwisePurchageRegister = new GST_ItemwisePurchageRegister();  

        /// <summary>
        /// Returns the list object itself, not a copy, so changes the caller makes show up in
        /// lstEPC and in what Insert later sends.
        /// </summary>
        public List<EntityPChild> getPurchaseRegisterRecordR2()
        {
            return this.lstEPC;
        }


        /// <summary>
        /// Attaches the current dump item to the current dump master's Child list, then points the
        /// field at a fresh instance so the next item is filled separately. Call this for every
        /// item before AddPurchageRegisterRecordDump, because that call replaces the dump master.
        /// </summary>
        public void AddGST_ItemwisePurchageRegisterDump()
        {

            Utility.AddInChild(DataGST_2purchaseregistermasterDump.Child, DataGST_2itemwisepurchaseregisterDump);
            DataGST_2itemwisepurchaseregisterDump = DataMastPurchageReg2.getNewGST_ItemwisePurchageRegisterDumpInstance();


        }


        /// <summary>
        /// Places the dump master, with the items already in its Child list, into ObjEPC and pushes
        /// ObjEPC onto lstEPC. It then replaces both the master and ObjEPC with new instances, so
        /// the next record starts empty. Example: two item calls followed by this call give one new
        /// entry in lstEPC whose master holds two children.
        /// </summary>
        public void AddPurchageRegisterRecordDump()
        {
            clsBLL.AddInParent(ObjEPC, DataGST_2purchaseregistermasterDump);
            clsBLL.AddInPRFStack<EntityPChild>(lstEPC, ObjEPC);
            DataGST_2purchaseregistermasterDump = DataMast_PurchageReg2.getNewPurchageRegisterRecordDumpInstance();
            ObjEPC = DataObjEPC.getNewEntityPChildInstance();


        }

        /// <summary>
        /// Same item-then-master order as the dump version, using the GST_2 item and master types.
        /// </summary>
        public void AddGST_ItemwisePurchageRegister()
        {

            Utility.AddInChild(DataGST_2PurchageRegisterMaster.Child, DataGST_2ItemwisepurchaseRegister);
            DataGST_2ItemwisepurchaseRegister = DataMastPurchageReg.getNewGST_ItemwisePurchageRegisterInstance();


        }

        /// <summary>
        /// All three Add...Record methods share ObjEPC and lstEPC, so records of different kinds
        /// end up in the one list that Insert sends.
        /// </summary>
        public void AddPurchageRegisterRecord()
        {
            clsBLL.AddInParent(ObjEPC, DataGST_2PurchageRegisterMaster);
            clsBLL.AddInPRFStack<EntityPChild>(lstEPC, ObjEPC);
            DataGST_2PurchageRegisterMaster = DataMast_PurchageReg.getNewPurchageRegisterRecordInstance();
            ObjEPC = DataObjEPC.getNewEntityPChildInstance();


        }

        /// <summary>
        /// Methods AddGST_ItemwisePurchageRegister2A are used for adding new records in the Parent-Child Entity.
        /// </summary>
        public void AddGST_ItemwisePurchageRegister2A()
        {

            Utility.AddInChild(DataGST_PurchageRegisterMaster.Child, DataGST_ItemwisePurchageRegister);
            DataGST_ItemwisePurchageRegister = DataMastPurchageReg2.getNewGST_ItemwisePurchageRegisterPBInstance();


        }

        /// <summary>
        /// Methods AddPurchageRegisterRecord2A are used for adding new records in the Parent-Child Entity which is to be saved in Database.
        /// </summary>
        public void AddPurchageRegisterRecord2A()
        {
            // Same wrap, push and reset sequence as the other record methods, applied to the
            // GST_PurchageRegisterMaster type.
            clsBLL.AddInParent(ObjEPC, DataGST_PurchageRegisterMaster);
            clsBLL.AddInPRFStack<EntityPChild>(lstEPC, ObjEPC);
            DataGST_PurchageRegisterMaster = DataMastPurchageReg2.getNewPurchageRegisterRecordPBInstance();
            ObjEPC = DataObjEPC.getNewEntityPChildInstance();


        }

        /// <summary>
        /// A public inherit class method called Insert, which Insert the data into respective tables of database through respective DALC class methods.
        /// </summary>
        public bool Insert(out BrasatiaException.BrasatiaException webexception)
        {

            bool blnReturn = (false);

            webexception = new BrasatiaException.BrasatiaException();
            // index counts the records already sent. It is declared outside the retry loop, so
            // after a socket error and a Yes answer the chunk loop resumes at index instead of
            // resending from the start.
            int index = 0;
            do
            {
                try
                {
                    // The IsInsertionCheck result picks the mode. False sends the list
                    // uncompressed, in chunks when it is large. True sends one LZW-compressed byte
                    // array holding the whole list.
                    if (!Utility.IsInsertionCheck("KCM"))
                    {
                        int chunkSize = 10000;

                        // Only lists longer than chunkSize are split. A list of exactly 10000 goes
                        // through the single-call branch below.
                        if (lstEPC.Count > chunkSize)
                        {
                            bool dbSelected = remoteClient.ClientDBPasskey(ClientDBName);

                            int chunk = 0;
                            // i starts at index divided by chunkSize and rounded up: 0 on a first
                            // try, 1 after a retry with index 10000. Trace for 25000 records: i=0
                            // sends records 0 to 9999, i=1 sends 10000 to 19999, i=2 sends the
                            // last 5000, and i=3 finds nothing left and breaks. The bound of 1000
                            // chunks caps one call at 10,000,000 records.
                            for (int i = (index + chunkSize - 1) / chunkSize; i < 1000; i++)
                            {
                                if (lstEPC.Count - (i * chunkSize) > chunkSize)
                                {
                                    chunk = chunkSize;
                                }
                                else if ((lstEPC.Count - (i * chunkSize) <= chunkSize) &&
                                         (lstEPC.Count - (i * chunkSize) > 0))
                                {
                                    // Last, partial chunk: whatever remains after i full chunks.
                                    chunk = lstEPC.Count - (i * chunkSize);
                                }
                                else
                                    break;

                                // Each chunk sets blnReturn and webexception, and the loop stops
                                // at the first chunk that fails.
                                blnReturn = (remoteClient.Insert(lstEPC.GetRange(index, chunk), out webexception));
                                // Advancing index by the chunk just sent keeps GetRange(index,
                                // chunk) in step with i * chunkSize.
                                index = index + chunk;
                                if (!blnReturn)
                                    break;
                            }

                            // A single commit follows all the chunks, made only when every chunk succeeded.
                            if (blnReturn)
                                remoteClient.CommitTransaction();


                        }
                        else
                        {
                            // Single call for 10000 records or fewer. The commit here runs
                            // whatever Insert returns.
                            bool dbSelected = remoteClient.ClientDBPasskey(ClientDBName);
                            blnReturn = (remoteClient.Insert(lstEPC, out webexception));
                            remoteClient.CommitTransaction();
                        }
                    }
                    else
                    {
                        // The whole list is serialised before the database is selected and is sent
                        // in one call, with no chunking.
                        byte[] data = clsObjSeriLZW.Compress(lstEPC);
                        bool dbSelected = remoteClient.ClientDBPasskey(ClientDBName);
                        blnReturn = (remoteClient.Insert(data, out webexception));
                        remoteClient.CommitTransaction();

                    }

                    
                    
                }
                catch (System.Net.Sockets.SocketException)
                {
                    // TryAgain is a field; a general exception resets it so the loop does not repeat.
                    TryAgain = msg.AskToTryAgain(this);
                    // Cancel becomes No, which ends the loop. Any other answer, Yes included, is
                    // kept after InfiniteRetryExhausted runs, and Yes sends the try block round
                    // again.
                    if (TryAgain == DialogResult.Cancel)
                        TryAgain = DialogResult.No;
                    else
                        msg.InfiniteRetryExhausted(this);
                    continue;
                }
                catch (Exception exp)
                {

                    // The error is shown with the given caption. The DialogResult it returns is
                    // not used.
                    DialogResult dlgmsg = msg.ErrorMessage(this, exp, "Microsoft Amplifier - Update PChild");
                    // After a general error, continue jumps to the while test and the send is
                    // not repeated.
                    TryAgain = DialogResult.No;
                    continue;
                }
                // Reached only when the try block finishes without an exception, and it leaves the
                // loop whatever TryAgain holds.
                break;
            } while (TryAgain == DialogResult.Yes);

            // Holds the result of the last remote Insert call that returned, or false if none
            // returned.
            return blnReturn;
        }

        /// <summary>
        /// Sends the whole of lstEPC, LZW-compressed, to UpdatePChild in one call and then commits.
        /// Retry handling is the same as in Insert, with no chunking.
        /// </summary>
        public bool UpdatePurchaseRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool blnReturn = (false);
            // Assigned up front so the out parameter has a value even when the remote call throws.
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    byte[] data = clsObjSeriLZW.Compress(lstEPC);
                    bool dbSelected = remoteClient.ClientDBPasskey(ClientDBName);
                    blnReturn = (remoteClient.UpdatePChild(data, out webexception));
                    remoteClient.CommitTransaction();
                }
                catch (System.Net.Sockets.SocketException)
                {
                    TryAgain = msg.AskToTryAgain(this);
                    if (TryAgain == DialogResult.Cancel)
                        TryAgain = DialogResult.No;
                    else
                        msg.InfiniteRetryExhausted(this);
                    continue;
                }
                catch (Exception exp)
                {

                    DialogResult dlgmsg = msg.ErrorMessage(this, exp, "Microsoft Amplifier - Update PChild");
                    TryAgain = DialogResult.No;
                    continue;
                }
                break;
            } while (TryAgain == DialogResult.Yes);

            return blnReturn;
        }

        /// <summary>
        /// Fetches dump invoices for the given AssesseeId, PremiseId, Fyear and MonthId. The ref
        /// webexception is replaced at once, so any value the caller passes in is ignored. An empty
        /// DataSet comes back if the call fails and is not retried.
        /// </summary>
        public DataSet GetDumpInvoiceList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsRef = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool dbSelected = remoteClient.ClientDBPasskey(ClientDBName);
                    dsRef = (remoteClient.GetDumpInvoiceList(AssesseeId, PremiseId, Fyear, MonthId, out webexception));
                    remoteClient.CommitTransaction();
                }
                catch (System.Net.Sockets.SocketException)
                {
                    TryAgain = msg.AskToTryAgain(this);
                    if (TryAgain == DialogResult.Cancel)
                        TryAgain = DialogResult.No;
                    else
                        msg.InfiniteRetryExhausted(this);
                    continue;
                }
                catch (Exception exp)
                {
                    DialogResult dlgmsg = msg.ErrorMessage(this, exp, "Microsoft Amplifier - Get Invoice");
                    TryAgain = DialogResult.No;
                    continue;
                }
                break;
            } while (TryAgain == DialogResult.Yes);

            return dsRef;

        }



        /// <summary>
        /// Sends the caller's list, not lstEPC, compressed in one call. Unlike Insert, the database
        /// is selected before compressing.
        /// </summary>
        public bool InsertGenericList(List<GST_GenericInsertQuery> PurchageRegisterDumpList, out BrasatiaException.BrasatiaException webexception)
        {

            bool blnReturn = (false);

            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool dbSelected = remoteClient.ClientDBPasskey(ClientDBName);
                    byte[] data = clsObjSeriLZW.Compress(PurchageRegisterDumpList);
                    blnReturn = (remoteClient.InsertGenericList(data, out webexception));
                    remoteClient.CommitTransaction();



                }
                catch (System.Net.Sockets.SocketException)
                {
                    TryAgain = msg.AskToTryAgain(this);
                    if (TryAgain == DialogResult.Cancel)
                        TryAgain = DialogResult.No;
                    else
                        msg.InfiniteRetryExhausted(this);
                    continue;
                }
                catch (Exception exp)
                {

                    DialogResult dlgmsg = msg.ErrorMessage(this, exp, "Microsoft Amplifier - Update PChild");
                    TryAgain = DialogResult.No;
                    continue;
                }
                break;
            } while (TryAgain == DialogResult.Yes);

            return blnReturn;
        }
    }
}
