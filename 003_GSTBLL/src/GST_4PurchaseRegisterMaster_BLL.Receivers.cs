/*
 * Supplies GST_4PurchaseRegisterMaster_BLL with thin wrappers around the server object for GSTR-4
 * purchase-register reads, checks, inserts and updates. It also holds small helpers that create
 * entities, add them to lists, serialise rows through ObjCommon.serialize, show error dialogs via
 * a bll_UtilFunction owner and supply the message caption. The server wrappers take the exception
 * by ref as a WebtelException, so a value the caller passes in may be read and may be replaced.
 * Where the server member wants a BrasatiaException, a local of that type is passed and then
 * assigned back, which works because BrasatiaException converts to WebtelException.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace GSTBLL
{
    /// <summary>The server receivers, entity makers and dialogs of GST_4PurchaseRegisterMaster_BLL, joined to the server object's members.</summary>
    public partial class GST_4PurchaseRegisterMaster_BLL
    {
        /// <summary>
        /// Static and nested, so the helpers need no instance. The entity makers return fresh
        /// objects, and the rest forward to the remoteClient supplied on each call.
        /// </summary>
        static class Gst_4PurchaseRegisterMaster_DALC
        {
            /// <summary>Makes the master the current record's parent record.</summary>
            public static void AddPurchaseRegisterMaster(EntityPChild row, GST_4PurchaseRegisterMaster master) { row.AddParent(master); }
            /// <summary>
            /// Returns a new, unfilled master on every call; no instance is cached or shared.
            /// </summary>
            public static GST_4PurchaseRegisterMaster GetPurchMasterdata() { return new GST_4PurchaseRegisterMaster(); }
            /// <summary>
            /// When the server member's parameter is ref WebtelException, as here and in the next
            /// four wrappers, the caller's variable is passed straight through, so any value the
            /// server sets reaches the caller directly.
            /// </summary>
            public static bool InsertPurchaseRegister(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
            {
                return remoteClient.GST_4PurchaseRegisterMaster_DALC_InsertPurchaseRegisterMaster(bData, ref webexception);
            }
            public static DataSet GetInvoicedata(GetRemotClassObject remoteClient, long InvoiceId, ref WebtelException.WebtelException webexception)
            {
                return remoteClient.DALC_GetGSTR4PurchaseInvoiceData(InvoiceId, ref webexception);
            }
            public static DataSet GetInvoiceslist(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
            {
                return remoteClient.GSTR4GetInvoiceList(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            public static bool Invoicelist_PortalCheck(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
            {
                return remoteClient.GetInvoicelistCheck(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            public static bool checkInvoice_isExist(GetRemotClassObject remoteClient, long PartyID, long InvId, string InvoiceNo, double AssesseeId, double PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
            {
                return remoteClient.DALC_IfPurR4InvoiceExist(PartyID, InvId, InvoiceNo, AssesseeId, PremiseId, Fyear, ref webexception);
            }
            public static DataSet GetInvoicelistData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, int IsError, ref WebtelException.WebtelException webexception)
            {
                // The server member wants a BrasatiaException by ref, so the caller's value is
                // first mapped with ExceptionCarrier.AsBrasatia, and the result is written back
                // into webexception after the call.
                BrasatiaException.BrasatiaException e = ExceptionCarrier.AsBrasatia(webexception);
                DataSet result = remoteClient.GSTR4_GetInvoiceListData(AssesseeId, PremiseId, Fyear, MonthId, IsError, ref e);
                // Assigning e back is needed because the server works on the local e; without it
                // the caller would keep its pre-call value.
                webexception = e;
                return result;
            }
            public static bool UpdatePurchaseRegister(GetRemotClassObject remoteClient, byte[] bData, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = ExceptionCarrier.AsBrasatia(webexception);
                bool result = remoteClient.Pruchase4_DALC_Update(bData, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetInvoicelistdataQuarterly(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
            {
                // Unlike GetInvoicelistData, this and the wrappers below start from a new
                // BrasatiaException instead of the caller's value, so whatever the caller passed
                // in is not seen by the server and is replaced.
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST4PurchageRegisterMaster_DALC_GetInvoiceListQuarterly(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetpurchasedetailReports(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, int status, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST4PurchageRegisterMaster_DALC_GetReportQuarterly(AssesseeId, PremiseId, Fyear, MonthId, status, ref e);
                webexception = e;
                return result;
            }
            /// <summary>
            /// The TransactionType value is forwarded unchanged to the server, together with the
            /// long assessee and premise ids.
            /// </summary>
            public static DataSet GetDataInvoiceslist_CompositionDealer(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GST4APurchageRegisterMaster_DALC_GetDataInvoiceslist_CompositionDealer(AssesseeId, PremiseId, Fyear, MonthId, obj_TransactionType, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetSettledInvoices_CompositionDealer(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GSTR4GetSettledInvoices_CompositionDealer(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = e;
                return result;
            }
            public static DataSet GetInvoiceListForCompositonDealer(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
            {
                BrasatiaException.BrasatiaException e = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GSTR4AGetInvoiceListForCompositionDealer(AssesseeId, PremiseId, Fyear, MonthId, ref e);
                webexception = e;
                return result;
            }
        }
        static class Gst_4ItemwisePurchaseRegister_DALC
        {
            /// <summary>
            /// Appends the item to the caller's list; the list is typed List&lt;object&gt;, so
            /// items of any type could sit beside it.
            /// </summary>
            public static void AddItemwisePurchaseRegister(List<object> children, GST_4ItemwisePurchageRegister item) { children.Add(item); }
            public static GST_4ItemwisePurchageRegister GetItemwisePurData() { return new GST_4ItemwisePurchageRegister(); }
        }
        static class UtilityDAO
        {
            public static void AddPurchaseRegisterChild_DataTable(List<EntityPChild> rows, EntityPChild row) { rows.Add(row); }
            /// <summary>
            /// Returns a new, empty EntityPChild for the caller to fill and then add with
            /// AddPurchaseRegisterChild_DataTable.
            /// </summary>
            public static EntityPChild GetPurchaseOrderchildData() { return new EntityPChild(); }
        }
        static class CommonUtility
        {
            /// <summary>
            /// Turns the row list into a byte array with ObjCommon.serialize; byte arrays are what
            /// the insert and update wrappers above accept.
            /// </summary>
            public static byte[] ConvertObjectsToBytes(List<EntityPChild> rows) { return ObjCommon.serialize(rows); }
        }
        /// <summary>The lost-server and error dialogs: OK to the lost-server prompt runs the call again.</summary>
        static class WebTelBase
        {
            /// <summary>
            /// Returns the DialogResult from the owner's lost-server prompt, so the caller can
            /// decide whether to retry; the prompt itself belongs to bll_UtilFunction.
            /// </summary>
            public static DialogResult ShowhidexceptionCocessError(bll_UtilFunction owner) { return owner.Communication_Error_Exit(); }
            public static void ExitApplication(bll_UtilFunction owner) { owner.ExitApplication(); }
            /// <summary>
            /// Shows ex under the given caption through the owner and returns the button the user
            /// chose.
            /// </summary>
            public static DialogResult ShowhidexceptionMess(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
        }
        /// <summary>The caption of the error messages: the running program's product name (as CommonData.ApplicationName).</summary>
        static class Format
        {
            /// <summary>
            /// Both captions return the same CommonData.ApplicationName value, so error and action
            /// messages share one caption.
            /// </summary>
            public static string ErroMsg() { return CommonData.ApplicationName; }
            public static string ErroMsgAct() { return CommonData.ApplicationName; }
        }
    }
}
