/*
 * Business-layer class for a purchase register that holds one working child entity and a list of
 * children, and wraps a set of remote data-access calls in a shared retry loop. The three Add
 * methods pass the current in-memory objects to static data-access helpers and then replace a
 * field with what the matching Get call returns, so each Add must run before its Get. Insert and
 * update serialize the whole child list to bytes and send it through the remote client. The other
 * methods pass filter values through unchanged and return a DataSet or a bool. Each remote method
 * opens the client connection, makes one call, closes the connection and leaves the loop; a socket
 * failure asks the user whether to retry, and any other failure shows a message and returns the
 * initial value.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows;
using System.Windows.Forms;
using WebtelException;
using GSTEntity;
using GSTDALC;
using GSTUtility;

namespace GSTBLL
{
   public partial class GST_4PurchaseRegisterMaster_BLL : bll_UtilFunction
    {
        #region System defined attributes

        WebtelException.WebtelException objWebTelException;
        /// <summary>
        /// This field is shared by every method of this instance and is not reset at the start of a
        /// call. Each catch sets it before the loop condition reads it: the socket catch from the
        /// dialog, the general catch to None.
        /// </summary>
        DialogResult resultDialog;

        #endregion

        #region User defined attributes

        /// <summary>
        /// Child rows held in memory. Insert and Update serialize this list as it stands when they
        /// are called, so rows added afterwards are not sent.
        /// </summary>
        List<EntityPChild> ListPurchaseRegisterChild;
        /// <summary>
        /// The working child entity. AddPurchaseRegisterRecord replaces it with the object returned
        /// by GetPurchaseOrderchildData, so reads after that call see the returned object, not the
        /// one that was passed in.
        /// </summary>
        EntityPChild EntityPurchaseRegisterChild;
      

        #endregion

         #region System defined objects

        /// <summary>
        /// Public so callers can fill the master data before AddGST_4PurchaseRegisterMaster and
        /// read the replaced value after it.
        /// </summary>
        public GST_4PurchaseRegisterMaster DataGST_4PurchaseRegisterMaster;
        public GST_4ItemwisePurchageRegister DataGST_4ItemwisePurchaseRegister;

        #endregion

       #region Constructors

        /// <summary>
        /// Creates each working object up front, so the Add methods and the serialization in Insert
        /// and Update start from an empty list and non-null objects rather than null.
        /// </summary>
        public GST_4PurchaseRegisterMaster_BLL()
        {
            ListPurchaseRegisterChild = new List<EntityPChild>();
            EntityPurchaseRegisterChild = new EntityPChild();

            DataGST_4PurchaseRegisterMaster = new GST_4PurchaseRegisterMaster();
            DataGST_4ItemwisePurchaseRegister = new GST_4ItemwisePurchageRegister();


        }
        #endregion

       #region System defined functions

         /// <summary>
         /// Function to Add GST_4PurchaseRegisterMaster
         /// </summary>
        public void AddGST_4PurchaseRegisterMaster()
        {
            // The add call receives both the current child entity and the master data. The next
            // line then overwrites the master field with the result of GetPurchMasterdata, so a
            // reference a caller kept to the old master object no longer matches the field.
            Gst_4PurchaseRegisterMaster_DALC.AddPurchaseRegisterMaster(EntityPurchaseRegisterChild, DataGST_4PurchaseRegisterMaster);
            this.DataGST_4PurchaseRegisterMaster = Gst_4PurchaseRegisterMaster_DALC.GetPurchMasterdata();
        }

        /// <summary>
        /// Function to Add GST_4ItemwisPurchaseRegister
        /// </summary>
        public void AddGST_4ItemwisePurchaseRegister()
        {
            // Only ProdId of the current child entity is passed, so the product used depends on
            // which object the field holds at that moment; after AddPurchaseRegisterRecord it is
            // the one that GetPurchaseOrderchildData returned.
            Gst_4ItemwisePurchaseRegister_DALC.AddItemwisePurchaseRegister(EntityPurchaseRegisterChild.ProdId, DataGST_4ItemwisePurchaseRegister);
            this.DataGST_4ItemwisePurchaseRegister = Gst_4ItemwisePurchaseRegister_DALC.GetItemwisePurData();
        }

        /// <summary>
        /// Function to Add PurchaseRegisterRecords
        /// </summary>
        public void AddPurchaseRegisterRecord()
        {
            // The list and the current entity go to UtilityDAO together. The entity field is then
            // replaced with the value from GetPurchaseOrderchildData, and that object is what
            // later Add steps will read.
            UtilityDAO.AddPurchaseRegisterChild_DataTable(ListPurchaseRegisterChild, EntityPurchaseRegisterChild);
            this.EntityPurchaseRegisterChild = UtilityDAO.GetPurchaseOrderchildData();
        }

        /// <summary>
        /// Sends all child rows in one call and returns the bool from the data-access layer.
        /// webexception is passed by ref into that call, so on return it holds whatever the call
        /// left in it; the caller gets this object even when the general catch ended the loop.
        /// </summary>
        public bool InsertPurchaseRegister(out WebtelException.WebtelException webexception)
        {
            bool booret = false;//return variable

            // Set before the loop, so the caller receives a non-null object even if the first
            // attempt fails before the data-access call runs.
            webexception = new WebtelException.WebtelException();

            // Each pass is one attempt. Success exits through break, so the loop repeats only when
            // a catch leaves resultDialog equal to Retry.
            do
            {
                try
                {
                    // Serializing inside the try means that a serialization exception which is not
                    // a SocketException goes to the general catch and ends the loop with false. It
                    // also means each retry serializes the list again.
                    byte[] bthierarchy = CommonUtility.ConvertObjectsToBytes(ListPurchaseRegisterChild);

                    bool connOpen = remoteClient.OpenClientConnection(ClientDBName);

                    booret = Gst_4PurchaseRegisterMaster_DALC.InsertPurchaseRegister(remoteClient, bthierarchy, ref webexception);
                    
                    // CloseClientConnection sits on the success path only. If the insert throws,
                    // control jumps to a catch without this call, and a retry opens the connection
                    // again.
                    remoteClient.CloseClientConnection();
                    // break leaves the loop at once, so a success never reads the loop condition
                    // or any Retry value that resultDialog still holds from an earlier call.
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    //add this function whenever Database is present in remote.
                    resultDialog = WebTelBase.ShowhidexceptionCocessError(this);
                    // OK from the error dialog becomes Retry, so the whole try block runs again,
                    // serialization included. Any other answer calls ExitApplication; if that call
                    // returns, the loop repeats only when the dialog itself returned Retry.
                    if (resultDialog == DialogResult.OK)
                    {
                        resultDialog = DialogResult.Retry;
                    }
                    else
                    {
                        WebTelBase.ExitApplication(this);
                    }
                }
                catch (Exception ex)
                {
                    // A non-socket exception shows a message and then clears resultDialog so the
                    // loop condition ends the loop. booret then keeps its initial false.
                    DialogResult messageResult = WebTelBase.ShowhidexceptionMess(this, ex, Format.ErroMsg());
                    resultDialog = DialogResult.None;

                }
            } while (resultDialog == DialogResult.Retry);

            // booret is assigned only by a data-access call that returned normally, so an attempt
            // that threw leaves it false.
            return booret;
        }

        /// <summary>
        /// Loads one invoice by id through GetInvoicedata. ds starts as an empty DataSet and is
        /// replaced only when that call returns, so a non-socket failure gives the caller an empty
        /// DataSet.
        /// </summary>
        public DataSet GetInvoiceData(Int64 InvoiceId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            // Assigning a new object to the ref parameter discards whatever the caller passed in,
            // so a caller cannot pre-fill it.
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {

                    bool connOpen = remoteClient.OpenClientConnection(ClientDBName);
                    ds = Gst_4PurchaseRegisterMaster_DALC.GetInvoicedata(remoteClient, InvoiceId, ref webexception);
                    remoteClient.CloseClientConnection();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    resultDialog = WebTelBase.ShowhidexceptionCocessError(this);
                    if (resultDialog == DialogResult.OK)
                    {
                        resultDialog = DialogResult.Retry;
                    }
                    else
                    {
                        WebTelBase.ExitApplication(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult messageResult = WebTelBase.ShowhidexceptionMess(this, ex, Format.ErroMsg());
                    resultDialog = DialogResult.None;
                }
            } while (resultDialog == DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Lists invoices for one assessee, premise, financial year and month. The ids are double
        /// here, while GetInvoiceListData takes Int64; each value reaches its data-access call
        /// unchanged.
        /// </summary>
        public DataSet GetInvoiceList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
              DataSet ds = new DataSet();
              webexception = new WebtelException.WebtelException();
              do
              {
                  try
                  {

                      bool connOpen = remoteClient.OpenClientConnection(ClientDBName);
                      ds = Gst_4PurchaseRegisterMaster_DALC.GetInvoiceslist(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                      remoteClient.CloseClientConnection();
                      break;
                  }
                  catch (System.Net.Sockets.SocketException ex)
                  {
                      resultDialog = WebTelBase.ShowhidexceptionCocessError(this);
                      if (resultDialog == DialogResult.OK)
                      {
                          resultDialog = DialogResult.Retry;
                      }
                      else
                      {
                          WebTelBase.ExitApplication(this);
                      }
                  }
                  catch (Exception ex)
                  {
                      DialogResult messageResult = WebTelBase.ShowhidexceptionMess(this, ex, Format.ErroMsg());
                      resultDialog = DialogResult.None;
                  }
              } while (resultDialog == DialogResult.Retry);
              return ds;
        }

        /// <summary>
        /// Uses the same filters as GetInvoiceList but returns the bool from
        /// Invoicelist_PortalCheck instead of rows. The caller also sees false after a non-socket
        /// failure, so false alone does not tell the two apart; the webexception object is the only
        /// other output.
        /// </summary>
        public bool GetInvoicelistCheck(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            bool booret = false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {

                    bool connOpen = remoteClient.OpenClientConnection(ClientDBName);
                    booret = Gst_4PurchaseRegisterMaster_DALC.Invoicelist_PortalCheck(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    remoteClient.CloseClientConnection();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    resultDialog = WebTelBase.ShowhidexceptionCocessError(this);
                    if (resultDialog == DialogResult.OK)
                    {
                        resultDialog = DialogResult.Retry;
                    }
                    else
                    {
                        WebTelBase.ExitApplication(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult messageResult = WebTelBase.ShowhidexceptionMess(this, ex, Format.ErroMsg());
                    resultDialog = DialogResult.None;
                }
            } while (resultDialog == DialogResult.Retry);
            return booret;
        }


        /// <summary>
        /// Asks the data-access layer whether the invoice number exists for the given party and
        /// filters, passing InvId along as well. A failed call also returns false, so by the return
        /// value alone a caller cannot tell "not found" from an error.
        /// </summary>
        public bool IsInvoiceExist(Int64 PartyID, Int64 InvId, string InvoiceNo, double AssesseeId, double PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
        {

            bool booret = false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {

                    bool connOpen = remoteClient.OpenClientConnection(ClientDBName);
                    booret = Gst_4PurchaseRegisterMaster_DALC.checkInvoice_isExist(remoteClient, PartyID, InvId, InvoiceNo, AssesseeId, PremiseId, Fyear, ref webexception);
                    remoteClient.CloseClientConnection();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    resultDialog = WebTelBase.ShowhidexceptionCocessError(this);
                    if (resultDialog == DialogResult.OK)
                    {
                        resultDialog = DialogResult.Retry;
                    }
                    else
                    {
                        WebTelBase.ExitApplication(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult messageResult = WebTelBase.ShowhidexceptionMess(this, ex, Format.ErroMsg());
                    resultDialog = DialogResult.None;
                }
            } while (resultDialog == DialogResult.Retry);
            return booret;
        }

        /// <summary>
        /// Adds an IsError filter that is passed straight to GetInvoicelistData. webexception is
        /// declared out here, so callers need not initialise it, unlike in the ref methods.
        /// </summary>
        public DataSet GetInvoiceListData(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId,int IsError,out WebtelException.WebtelException webexception)
        {
           
            DataSet ds = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {

                    bool connOpen = remoteClient.OpenClientConnection(ClientDBName);
                    ds = Gst_4PurchaseRegisterMaster_DALC.GetInvoicelistData(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, IsError,ref webexception);
                    remoteClient.CloseClientConnection();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    resultDialog = WebTelBase.ShowhidexceptionCocessError(this);
                    if (resultDialog == DialogResult.OK)
                    {
                        resultDialog = DialogResult.Retry;
                    }
                    else
                    {
                        WebTelBase.ExitApplication(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult messageResult = WebTelBase.ShowhidexceptionMess(this, ex, Format.ErroMsg());
                    resultDialog = DialogResult.None;
                }
            } while (resultDialog == DialogResult.Retry);
            return ds;
        }


        /// <summary>
        /// Follows the same steps as InsertPurchaseRegister but sends the serialized child list to
        /// UpdatePurchaseRegister, and returns false if no attempt completes.
        /// </summary>
        public bool UpdateGST4purchaseRegister(out WebtelException.WebtelException webexception)
        {
            bool booret = false;
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    // Serialization happens before the connection opens, so a list that cannot be
                    // serialized fails in the general catch without touching the connection.
                    byte[] bthierarchy = CommonUtility.ConvertObjectsToBytes(ListPurchaseRegisterChild);
                    bool connOpen = remoteClient.OpenClientConnection(ClientDBName);
                    booret = Gst_4PurchaseRegisterMaster_DALC.UpdatePurchaseRegister(remoteClient, bthierarchy, ref webexception);
                    remoteClient.CloseClientConnection();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    resultDialog = WebTelBase.ShowhidexceptionCocessError(this);
                    if (resultDialog == DialogResult.OK)
                    {
                        resultDialog = DialogResult.Retry;
                    }
                    else
                    {
                        WebTelBase.ExitApplication(this);
                    }
                }
                catch (Exception ex)
                {
                    // Unlike the other methods here, the general catch builds its message from
                    // Format.ErroMsgAct() rather than Format.ErroMsg().
                    DialogResult messageResult = WebTelBase.ShowhidexceptionMess(this, ex, Format.ErroMsgAct());
                    resultDialog = DialogResult.None;
                }
            } while (resultDialog == DialogResult.Retry);
            return booret;
        }

        /// <summary>
        /// Takes the same MonthId as the monthly list and passes it unchanged to
        /// GetInvoicelistdataQuarterly; no quarter is computed in this method.
        /// </summary>
        public DataSet GetInvoiceListQuarterly(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {

                    bool connOpen = remoteClient.OpenClientConnection(ClientDBName);
                    ds = Gst_4PurchaseRegisterMaster_DALC.GetInvoicelistdataQuarterly(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    remoteClient.CloseClientConnection();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    resultDialog = WebTelBase.ShowhidexceptionCocessError(this);
                    if (resultDialog == DialogResult.OK)
                    {
                        resultDialog = DialogResult.Retry;
                    }
                    else
                    {
                        WebTelBase.ExitApplication(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult messageResult = WebTelBase.ShowhidexceptionMess(this, ex, Format.ErroMsg());
                    resultDialog = DialogResult.None;
                }
            } while (resultDialog == DialogResult.Retry);
            return ds;
        }

         /// <summary>
        /// Returns the purchase detail report data
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="status"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetReport(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthId, int status, ref WebtelException.WebtelException webexception)
        {
            // status is forwarded unchanged to GetpurchasedetailReports, and no range is checked
            // here. The empty DataSet is returned if the loop ends through the general catch.
            DataSet ds = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool connOpen = remoteClient.OpenClientConnection(ClientDBName);
                    ds = Gst_4PurchaseRegisterMaster_DALC.GetpurchasedetailReports(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, status, ref webexception);
                    remoteClient.CloseClientConnection();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    resultDialog = WebTelBase.ShowhidexceptionCocessError(this);
                    if (resultDialog == DialogResult.OK)
                    {
                        resultDialog = DialogResult.Retry;
                    }
                    else
                    {
                        WebTelBase.ExitApplication(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult messageResult = WebTelBase.ShowhidexceptionMess(this, ex, Format.ErroMsg());
                    resultDialog = DialogResult.None;
                }
            } while (resultDialog == DialogResult.Retry);
            return ds;
        }


        /// <summary>
        /// The only method here that takes a TransactionType, which is passed through unchanged.
        /// webexception is out, as in GetInvoiceListData.
        /// </summary>
        public DataSet GetDataInvoiceslist_CompositionDealer(Int64 Assesseeid, Int64 PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, out WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool connOpen = remoteClient.OpenClientConnection(ClientDBName);
                    ds = Gst_4PurchaseRegisterMaster_DALC.GetDataInvoiceslist_CompositionDealer(remoteClient, Assesseeid, PremiseId, Fyear, MonthId, obj_TransactionType, ref webexception);
                    remoteClient.CloseClientConnection();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    resultDialog = WebTelBase.ShowhidexceptionCocessError(this);
                    if (resultDialog == DialogResult.OK)
                    {
                        resultDialog = DialogResult.Retry;
                    }
                    else
                    {
                        WebTelBase.ExitApplication(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult messageResult = WebTelBase.ShowhidexceptionMess(this, ex, Format.ErroMsg());
                    resultDialog = DialogResult.None;
                }
            } while (resultDialog == DialogResult.Retry);
            return ds;
        }

        
        /// <summary>
        /// Settled-invoice query for the composition-dealer case, with double ids passed unchanged.
        /// It uses the same open, call, close and break sequence as the other list methods.
        /// </summary>
        public DataSet GetSettledInvoices_CompositionDealer(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {
                    bool connOpen = remoteClient.OpenClientConnection(ClientDBName);
                    ds = Gst_4PurchaseRegisterMaster_DALC.GetSettledInvoices_CompositionDealer(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    remoteClient.CloseClientConnection();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    resultDialog = WebTelBase.ShowhidexceptionCocessError(this);
                    if (resultDialog == DialogResult.OK)
                    {
                        resultDialog = DialogResult.Retry;
                    }
                    else
                    {
                        WebTelBase.ExitApplication(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult messageResult = WebTelBase.ShowhidexceptionMess(this, ex, Format.ErroMsg());
                    resultDialog = DialogResult.None;
                }
            } while (resultDialog == DialogResult.Retry);
            return ds;
        }

        /// <summary>
        /// Invoice list for the composition-dealer case. The parameter types match
        /// GetSettledInvoices_CompositionDealer, and only the data-access call differs.
        /// </summary>
        public DataSet GetInvoiceListForCompositonDealer(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            webexception = new WebtelException.WebtelException();
            do
            {
                try
                {

                    bool connOpen = remoteClient.OpenClientConnection(ClientDBName);
                    ds = Gst_4PurchaseRegisterMaster_DALC.GetInvoiceListForCompositonDealer(remoteClient, AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
                    remoteClient.CloseClientConnection();
                    break;
                }
                catch (System.Net.Sockets.SocketException ex)
                {
                    resultDialog = WebTelBase.ShowhidexceptionCocessError(this);
                    if (resultDialog == DialogResult.OK)
                    {
                        resultDialog = DialogResult.Retry;
                    }
                    else
                    {
                        WebTelBase.ExitApplication(this);
                    }
                }
                catch (Exception ex)
                {
                    DialogResult messageResult = WebTelBase.ShowhidexceptionMess(this, ex, Format.ErroMsg());
                    resultDialog = DialogResult.None;
                }
            } while (resultDialog == DialogResult.Retry);
            // A socket failure answered with OK repeats the call with the same arguments. ds is
            // assigned only when the data-access call returns, so the DataSet returned comes from
            // the last attempt that completed, or is the initial empty one.
            return ds;
        }

        #endregion
    }
}
