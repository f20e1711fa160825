/*
 * Builds report-form purchase register records, sends them to the remote client, and fetches
 * invoice lists and purchase summaries. Masters and items go straight into the shared ObjEPC: an
 * AddGST_PurchaseRegisterMaster method sets its parent, each AddGST_ItemwisePurchaseRegister call
 * adds to its Child list, and AddPurchaseRegisterRecord pushes it onto lstEPC and starts a new
 * one. InsertPurchaseRegister sends the whole list compressed and empties it once the insert
 * reports success. Every remote call selects the client database first, commits afterwards, and
 * repeats only when the user answers Yes after a socket error.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using GSTUtility;
using GSTEntity;
using GSTDALC;
using System.Windows.Forms;

namespace GSTBLL
{
    public partial class GST_2PurchaseRegister_Rep_BLL : bll_UtilFunction
    {

        private BrasatiaException.BrasatiaException webexception;
        /// <summary>
        /// Shared by all the retry loops. A loop repeats only when this holds Yes after a socket
        /// error, and a clean pass leaves by break whatever it holds.
        /// </summary>
        private DialogResult TryAgain;
        /// <summary>
        /// A local parameter object which holds the object of EntityPChild entity or class which is used or wraped in method or function prototype.
        /// </summary>
        private List<EntityPChild> lstEPC = new List<EntityPChild>();

        /// <summary>
        /// Record under construction. Items go into ObjEPC.Child itself rather than into a master's
        /// Child list.
        /// </summary>
        private EntityPChild ObjEPC = new EntityPChild();

        /// <summary>
        /// Two master/item pairs, the plain GST_2 types and the _Rep types. Each Add method stores
        /// the current object and replaces it with a fresh one from its factory.
        /// </summary>
        public GST_2purchaseregistermaster DataGST_2purchaseregistermaster = new GST_2purchaseregistermaster();
        public GST_2itemwisepurchaseregister DataGST_2itemwisepurchaseregister = new GST_2itemwisepurchaseregister();
        public GST_2PurchaseRegisterMaster_Rep Data_GST_2PurchaseRegisterMaster_Rep = new GST_2PurchaseRegisterMaster_Rep();
        public GST_2ItemwisePurchaseRegister_Rep Data_GST_2ItemwisePurchaseRegister_Rep = new GST_2ItemwisePurchaseRegister_Rep();

        /// <summary>
        /// Methods AddGST_PurchaseRegisterMaster are used for adding the master record as parent of the Parent-Child Entity.
        /// </summary>
        public void AddGST_PurchaseRegisterMaster()
        {
            // Nothing is pushed to lstEPC here. AddPurchaseRegisterRecord must follow for the
            // record to be kept.
            clsBLL.AddInParent(ObjEPC, DataGST_2purchaseregistermaster);
           DataGST_2purchaseregistermaster = DataMast_PurchageReg.getNewPurchageRegisterRecordInstance();
           
        }

        public void AddGST_ItemwisePurchaseRegister()
        {

            // The item goes into ObjEPC.Child, so it belongs to whichever record
            // AddPurchaseRegisterRecord pushes next.
            Utility.AddInChild(ObjEPC.Child, DataGST_2itemwisepurchaseregister);
            DataGST_2itemwisepurchaseregister = DataMastPurchageReg.getNewGST_ItemwisePurchageRegisterInstance();


        }

        /// <summary>
        /// Methods AddGST_PurchaseRegisterMaster_Rep are used for adding the master record as parent of the Parent-Child Entity.
        /// </summary>
        public void AddGST_PurchaseRegisterMaster_Rep()
        {

            clsBLL.AddInParent(ObjEPC, Data_GST_2PurchaseRegisterMaster_Rep);
            Data_GST_2PurchaseRegisterMaster_Rep = DataMast_PurchageReg2.getNewPurchageRegisterRecordPBInstance_Rep();


        }

        /// <summary>
        /// Methods AddGST_ItemwisePurchaseRegister_Rep are used for adding new records in the child list of the Parent-Child Entity.
        /// </summary>
        public void AddGST_ItemwisePurchaseRegister_Rep()
        {

            Utility.AddInChild(ObjEPC.Child, Data_GST_2ItemwisePurchaseRegister_Rep);
            Data_GST_2ItemwisePurchaseRegister_Rep = DataMastPurchageReg2.getNewGST_ItemwisePurchageRegisterInstance_Rep();


        }

        /// <summary>
        /// Pushes the current ObjEPC, with the parent and children set since the last push, onto
        /// lstEPC and starts a fresh one. Without this call, masters and items added so far are
        /// missing from the list InsertPurchaseRegister sends.
        /// </summary>
        public void AddPurchaseRegisterRecord()
        {
            clsBLL.AddInPRFStack<EntityPChild>(lstEPC, ObjEPC);
           
            ObjEPC = DataObjEPC.getNewEntityPChildInstance();


        }



        /// <summary>
        /// A public inherit class method called Insert, which Insert the data into respective tables of database through respective DALC class methods.
        /// </summary>
        public bool InsertPurchaseRegister(out BrasatiaException.BrasatiaException webexception)
        {
            bool blnReturn = (false);

            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    // The whole list is compressed and sent in one call, with no chunking.
                    byte[] data = clsObjSeriLZW.Compress(lstEPC);
                    bool dbSelected = remoteClient.ClientDBPasskey(ClientDBName);
                    blnReturn = (remoteClient.InsertPurchaseRegister(data, out webexception));
                    // The list is emptied only on success, before the commit. A failed insert
                    // leaves the records in place for another InsertPurchaseRegister call.
                    if (blnReturn)
                    {
                        lstEPC.Clear();
                    }
                    remoteClient.CommitTransaction();
                }
                catch (System.Net.Sockets.SocketException)
                {
                    TryAgain = msg.AskToTryAgain(this);
                    // Cancel becomes No and ends the loop. Any other answer is kept after
                    // InfiniteRetryExhausted, and Yes runs the compress, send and commit step
                    // again.
                    if (TryAgain == DialogResult.Cancel)
                        TryAgain = DialogResult.No;
                    else
                        msg.InfiniteRetryExhausted(this);
                    continue;
                }
                catch (Exception exp)
                {
                    // The error's DialogResult is unused. Setting No ends the loop with blnReturn
                    // as it was last set.
                    DialogResult dlgmsg = msg.ErrorMessage(this, exp, "Microsoft Amplifier - Insert");
                    TryAgain = DialogResult.No;
                    continue;
                }
                break;
            } while (TryAgain == DialogResult.Yes);

            return blnReturn;
        }
       
        /// <summary>
        /// A public Class method called GetInvoiceList, which get a DataSet from query through respective DALC class methods.
        /// </summary>
        public DataSet GetInvoiceList(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
        {
            // Returned empty when the call fails and is not retried. The out webexception is also
            // reset before the call.
            DataSet dsRef = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool dbSelected = remoteClient.ClientDBPasskey(ClientDBName);
                    dsRef = (remoteClient.GetInvoiceList(AssesseeId, PremiseId, Fyear, MonthId, out webexception));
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
        /// Fetches the purchase summary for the given AssesseeId, PremiseId, Fyear and monthid
        /// through GetPurchaseSummary_DALC. The out webexception is reset first, and an empty
        /// DataSet comes back if the call fails without a retry.
        /// </summary>
        public DataSet GetPurchaseSummary_BLL(Int64 AssesseeId, Int64 PremiseId, int Fyear, int monthid, out BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsRef = new DataSet();
            webexception = new BrasatiaException.BrasatiaException();
            do
            {
                try
                {
                    bool dbSelected = remoteClient.ClientDBPasskey(ClientDBName);
                    dsRef = (remoteClient.GetPurchaseSummary_DALC(AssesseeId, PremiseId, Fyear, monthid, out webexception));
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
                    DialogResult dlgmsg = msg.ErrorMessage(this, exp, "Microsoft Amplifier - GetPurchaseSummary_BLL");
                    TryAgain = DialogResult.No;
                    continue;
                }
                break;
            } while (TryAgain == DialogResult.Yes);

            return dsRef;
        }
    }

}
