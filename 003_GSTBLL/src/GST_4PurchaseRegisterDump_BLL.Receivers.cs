/*
 * Forwards GSTR-4 purchase-register dump calls to the server object passed in as remoteClient and
 * hands back its DataSet or bool result unchanged. Each static method also yields a
 * BrasatiaException through an out parameter, filled in one of two ways. When the server member
 * takes a BrasatiaException by ref, a fresh one is passed straight through. When it takes a
 * WebtelException by ref, a WebtelException-typed carrier is used and then converted back with
 * ExceptionCarrier.AsBrasatia. The two routine_AddEntity2 overloads append a child to a list the
 * caller owns, and no state is kept between calls.
 */
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The server receivers of GST_4PurchaseRegisterDump_BLL, joined to the server object's members.</summary>
    public partial class GST_4PurchaseRegisterDump_BLL
    {
        /// <summary>Adds a line item to a record's child list.</summary>
        void routine_AddEntity2(List<EntityBaseNew> children, EntityBaseNew child) { children.Add(child); }
        /// <summary>
        /// This overload is chosen only when the list is declared List&lt;object&gt;. A
        /// List&lt;EntityBaseNew&gt; argument binds to the overload above, since
        /// List&lt;EntityBaseNew&gt; does not convert to List&lt;object&gt;.
        /// </summary>
        void routine_AddEntity2(List<object> children, object child) { children.Add(child); }

        /// <summary>
        /// Nested and static, so these wrappers are reachable only from inside
        /// GST_4PurchaseRegisterDump_BLL and need no instance; the server object is supplied on
        /// each call.
        /// </summary>
        static class GSTdalc_4PurchaseRegisterDump
        {
            /// <summary>
            /// The GSTR-4 dump insert.
            /// </summary>
            public static bool InsertPurchageRegisterDump(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                // An out parameter must be assigned before it can be passed by ref, so a new
                // BrasatiaException is made first; the server call may then fill or replace it.
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST4PurchageRegisterMaster_DALC_InsertPurchageRegisterMasterDump(bData, ref webexception);
            }
            public static DataSet GetInvoiceData(GetRemotClassObject remoteClient, long InvoiceId, out BrasatiaException.BrasatiaException webexception)
            {
                // Typed as WebtelException because a ref argument must match the server member's
                // parameter type exactly. The object itself starts as a BrasatiaException, which
                // this assignment shows derives from WebtelException.
                WebtelException.WebtelException carrier = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.DALC_GetGSTR4PurchaseInvoiceData(InvoiceId, ref carrier);
                // The server may have replaced carrier with any WebtelException, so
                // ExceptionCarrier.AsBrasatia brings it back to the type the out parameter needs.
                webexception = ExceptionCarrier.AsBrasatia(carrier);
                return result;
            }
            public static DataSet GetInvoiceList(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException carrier = new BrasatiaException.BrasatiaException();
                DataSet result = remoteClient.GSTR4GetInvoiceList(AssesseeId, PremiseId, Fyear, MonthId, ref carrier);
                webexception = ExceptionCarrier.AsBrasatia(carrier);
                return result;
            }
            public static bool GetInvoicelistCheck(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException carrier = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GetInvoicelistCheck(AssesseeId, PremiseId, Fyear, MonthId, ref carrier);
                webexception = ExceptionCarrier.AsBrasatia(carrier);
                return result;
            }
            public static bool IsInvoiceExist(GetRemotClassObject remoteClient, long PartyID, long InvId, string InvoiceNo, double AssesseeId, double PremiseId, int Fyear, out BrasatiaException.BrasatiaException webexception)
            {
                WebtelException.WebtelException carrier = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.DALC_IfPurR4InvoiceExist(PartyID, InvId, InvoiceNo, AssesseeId, PremiseId, Fyear, ref carrier);
                webexception = ExceptionCarrier.AsBrasatia(carrier);
                return result;
            }
            /// <summary>
            /// Unlike GetInvoiceList, the assessee and premise ids here are long, and IsError is
            /// forwarded as an int to the server member.
            /// </summary>
            public static DataSet GetInvoiceListData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, int IsError, out BrasatiaException.BrasatiaException webexception)
            {
                // The server member takes a BrasatiaException by ref, so the out value is handed
                // over directly with no carrier or conversion.
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GSTR4_GetInvoiceListData(AssesseeId, PremiseId, Fyear, MonthId, IsError, ref webexception);
            }
            /// <summary>The composition dealer's purchase-register update.</summary>
            public static bool UpdateGST4purchaseRegister(GetRemotClassObject remoteClient, byte[] bData, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.PurchaseRegisterMaster_DALC_UpdatePurchaseRegisterMaster(bData, ref webexception);
            }
            public static DataSet GetInvoiceListQuarterly(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST4PurchageRegisterMaster_DALC_GetInvoiceListQuarterly(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            /// <summary>
            /// status goes to the server's quarterly report member after MonthId; its values are
            /// not checked here.
            /// </summary>
            public static DataSet GetReportData(GetRemotClassObject remoteClient, long AssesseeId, long PremiseId, int Fyear, int MonthId, int status, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GST4PurchageRegisterMaster_DALC_GetReportQuarterly(AssesseeId, PremiseId, Fyear, MonthId, status, ref webexception);
            }
            /// <summary>
            /// This and GetDumpInvoiceListR2 call two different GSTR-2 dump list members with the
            /// same four period values.
            /// </summary>
            public static DataSet GetDumpInvoiceList_CompositionDealer(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GSTR2DumpGetInvoiceList_CompositionDealer(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
            public static DataSet GetDumpInvoiceListR2(GetRemotClassObject remoteClient, double AssesseeId, double PremiseId, int Fyear, int MonthId, out BrasatiaException.BrasatiaException webexception)
            {
                webexception = new BrasatiaException.BrasatiaException();
                return remoteClient.GSTR2DumpGetInvoiceListR2(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
            }
        }

        /// <summary>
        /// A separate nested class for the non-dump insert, which takes entity rows rather than
        /// bytes already serialised by the caller.
        /// </summary>
        static class GSTDalc_4PurchaseRegister
        {
            /// <summary>The rows, serialised, go to the server's GSTR-4 purchase-register insert.</summary>
            public static bool InsertPurchageRegister(GetRemotClassObject remoteClient, List<EntityPChild> rows, out BrasatiaException.BrasatiaException webexception)
            {
                // Same carrier pattern as GetInvoiceData: a WebtelException-typed variable for the
                // ref argument, mapped back with ExceptionCarrier.AsBrasatia after the call.
                WebtelException.WebtelException carrier = new BrasatiaException.BrasatiaException();
                bool result = remoteClient.GST_4PurchaseRegisterMaster_DALC_InsertPurchaseRegisterMaster(bll_GSTclsOLEHandler.ConvertObjectToBytes(rows), ref carrier);
                webexception = ExceptionCarrier.AsBrasatia(carrier);
                return result;
            }
        }
    }
}
