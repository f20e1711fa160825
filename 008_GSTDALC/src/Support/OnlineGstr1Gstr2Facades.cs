/*
 * Gives each GSTR-1 sale report and GSTR-2 purchase-register job a static method under the class
 * and method name its callers use. Each method takes the data object (a DataBaseWrapper,
 * PurchageRegisterMaster_DALC or PurchageRegisterMaster2B_DALC) as its first argument and forwards
 * the other arguments unchanged. No class here holds state, so each call stands alone and only
 * needs the data object to be built first. Callers hold a ref BrasatiaException. Where the target
 * method takes that type, it is passed straight on. Where the target takes a ref WebtelException,
 * the call goes through FacadeErrorBridge.Run, which lends the target a carrier object and writes
 * it back afterwards.
 */
using System.Collections;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;
using GSTUtility;

namespace Support
{
    /// <summary>
    /// The names GetRemotClassObject.OnlineGstr1Gstr2.cs calls its GSTR-1 reports and GSTR-2 purchase-register jobs under,
    /// each as Name.Method(dataLayer, ...) on the object RemoteMobileClass / Gstr2ConnectionFactory /
    /// Gstr2BConnectionFactory gives, joined to the method of that data layer that does the job.
    /// </summary>
    internal static class FacadeErrorBridge
    {
        /// <summary>
        /// Func&lt;T&gt; cannot take a ref parameter, so this delegate gives the wrapped data-layer
        /// call a ref WebtelException it can write its error into.
        /// </summary>
        internal delegate T WebtelCall<T>(ref WebtelException.WebtelException error);

        /// <summary>Runs a method that reports through a WebtelException for a caller holding a BrasatiaException.</summary>
        internal static T Run<T>(WebtelCall<T> call, ref BrasatiaException.BrasatiaException webexception)
        {
            // C# needs a ref argument to have exactly the parameter's type, so the caller's ref
            // BrasatiaException cannot be handed over as a ref WebtelException; it is copied into
            // a local of the base type instead. When the caller passed null, a new
            // BrasatiaException is made, so the callee is always given an object.
            WebtelException.WebtelException error = webexception ?? new BrasatiaException.BrasatiaException();
            // The callee may fill in the object or replace the reference; either way the result is
            // seen through error afterwards.
            T result = call(ref error);
            // The value is written back only when error is still a BrasatiaException. In that case
            // the caller gets the callee's object, which is the newly made one when it passed
            // null. If the callee put a plain WebtelException in its place, the cast gives null
            // and the caller keeps the reference it passed, so a null stays null.
            webexception = error as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }

    // ---- GSTR-1 (sale register) ----

    public static class GST_SaleRegisterMaster_DALC
    {
        /// <summary>
        /// webexception is passed straight on, so the target's parameter is a ref
        /// BrasatiaException; the facade adds no checks and returns the DataSet exactly as the
        /// wrapper gives it.
        /// </summary>
        public static DataSet GetB2CSData(DataBaseWrapper db, long AssesseeId, long PremiseId, int Fyear, int monthid, ref BrasatiaException.BrasatiaException webexception) { return db.GetB2CSDataDALC(AssesseeId, PremiseId, Fyear, monthid, ref webexception); }
    }

    /// <summary>
    /// Each facade class like this holds no state; callers look it up by its name and its method's
    /// name, and the body only picks which DataBaseWrapper method to call.
    /// </summary>
    public static class GSTReport_B2CSItemWiseDataDALC
    {
        /// <summary>
        /// Takes the same arguments in the same order as GetB2CSData and forwards them to the
        /// item-wise query.
        /// </summary>
        public static DataSet GetB2CSItemWiseData(DataBaseWrapper db, long AssesseeId, long PremiseId, int Fyear, int monthid, ref BrasatiaException.BrasatiaException webexception) { return db.GetB2CSItemWiseDataDALC(AssesseeId, PremiseId, Fyear, monthid, ref webexception); }
    }

    public static class GSTReport_HSNData_300_326_DALC
    {
        /// <summary>
        /// The ids arrive as double here, while the neighbouring facades take long; they reach
        /// GSTR1_GetHSNSummaryData unconverted, with Returntype just before the error object.
        /// </summary>
        public static DataSet GetHSNSummaryData(DataBaseWrapper db, double AssesseeId, double PremiseId, int Fyear, int MonthId, int Returntype, ref BrasatiaException.BrasatiaException webexception) { return db.GSTR1_GetHSNSummaryData(AssesseeId, PremiseId, Fyear, MonthId, Returntype, ref webexception); }
    }

    public static class GSTReport_HSNDataQtrly_300_326_DALC
    {
        /// <summary>
        /// The quarterly form takes MonthId as a string and forwards it as given.
        /// </summary>
        public static DataSet GetHSNSummaryDataQtrly(DataBaseWrapper db, long AssesseeId, long PremiseId, int Fyear, string MonthId, int Returntype, ref BrasatiaException.BrasatiaException webexception)
        {
            // The target reports through a ref WebtelException, so the call goes through
            // FacadeErrorBridge.Run; the lambda's e is the carrier that Run lends it.
            return FacadeErrorBridge.Run((ref WebtelException.WebtelException e) => db.GSTR1_GetHSNSummaryDataQtrly(AssesseeId, PremiseId, Fyear, MonthId, Returntype, ref e), ref webexception);
        }
    }

    public static class LogReport_DALC
    {
        /// <summary>
        /// The error object comes before ModuleName here, matching LogReportExcel's own parameter
        /// order; FromDate and ToDate are strings passed on unparsed.
        /// </summary>
        public static DataSet LogReportExcel(DataBaseWrapper db, string FromDate, string ToDate, int Fyear, int MonthId, long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception, string ModuleName) { return db.LogReportExcel(FromDate, ToDate, Fyear, MonthId, AssesseeId, PremiseId, ref webexception, ModuleName); }
    }

    public static class GSTReport_InvoiceDataByInum_XL_OL_DALC
    {
        /// <summary>
        /// InvoiceId defaults to 0 and is forwarded as it is, so a caller that leaves it out sends
        /// 0 to GetInvoiceDataByInum.
        /// </summary>
        public static DataSet GetInvoiceDataByInum(DataBaseWrapper db, long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, ref BrasatiaException.BrasatiaException webexception, long InvoiceId = 0) { return db.GetInvoiceDataByInum(AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, InvFyear, InvMonth, ref webexception, InvoiceId); }

        /// <summary>The amended-invoice form of the same lookup (SaleRegisterMaster_DALC.GetInvoiceDataByInumAmended).</summary>
        public static DataSet InvoiceDataById(DataBaseWrapper db, long AssesseeId, long PremiseId, int Fyear, int MonthId, string InvoiceNo, int InvFyear, int InvMonth, ref BrasatiaException.BrasatiaException webexception, long InvoiceId = 0) { return db.GetInvoiceDataByInumAmended(AssesseeId, PremiseId, Fyear, MonthId, InvoiceNo, InvFyear, InvMonth, ref webexception, InvoiceId); }
    }

    /// <summary>
    /// The nesting gives callers the dotted name api.APIClient_DALC.
    /// </summary>
    public static class api
    {
        public static class APIClient_DALC
        {
            /// <summary>
            /// GetReportPoswiseeee forwards to GetReportPoswise with statecode before monthid, in
            /// the target's order.
            /// </summary>
            public static DataSet GetReportPoswiseeee(DataBaseWrapper db, long AssesseeId, long PremiseId, int Fyear, string statecode, int monthid, ref BrasatiaException.BrasatiaException webexception) { return db.GetReportPoswise(AssesseeId, PremiseId, Fyear, statecode, monthid, ref webexception); }
        }
    }

    public static class GSTR1_AmendmentFlag_DALC
    {
        /// <summary>
        /// Goes through the bridge because GetAmendmentFlagByID reports through a ref
        /// WebtelException; objComputaionSubGSTR is passed as received.
        /// </summary>
        public static DataSet GetAmendmentFlagByID(DataBaseWrapper db, long InvoiceId, ComputaionSubGSTR objComputaionSubGSTR, ref BrasatiaException.BrasatiaException webexception)
        {
            return FacadeErrorBridge.Run((ref WebtelException.WebtelException e) => db.GetAmendmentFlagByID(InvoiceId, objComputaionSubGSTR, ref e), ref webexception);
        }

        /// <summary>
        /// Same bridge, with the assessee and premise in place of a single invoice id.
        /// </summary>
        public static DataSet GetAmendmentFlagMultiple(DataBaseWrapper db, long AssesseeId, long PremiseId, ComputaionSubGSTR objComputaionSubGSTR, ref BrasatiaException.BrasatiaException webexception)
        {
            return FacadeErrorBridge.Run((ref WebtelException.WebtelException e) => db.GetAmendmentFlagMultiple(AssesseeId, PremiseId, objComputaionSubGSTR, ref e), ref webexception);
        }
    }

    // ---- GSTR-2 (purchase register) ----

    public static class GSTR2A_Download_DALC
    {
        /// <summary>
        /// Calls the three-int overload CheckGSTR2ATransMonthly(Fyear, MonthId, formType), which
        /// takes no assessee or premise, unlike PurchaseRegisterMaster_DALC.CheckGSTR2ATrans
        /// further down.
        /// </summary>
        public static DataSet GetForMonthlyRecs(PurchageRegisterMaster_DALC dalc, int Fyear, int MonthId, int formType, ref BrasatiaException.BrasatiaException webexception) { return dalc.CheckGSTR2ATransMonthly(Fyear, MonthId, formType, ref webexception); }
    }

    /// <summary>Deletes the purchase-register entities the client marked (by party name or invoice number), BaseDALC.Delete.</summary>
    public static class ChallanDeleteCommand
    {
        /// <summary>
        /// The whole entity list goes to dalc.Delete in one call, and its true or false comes back
        /// through the bridge.
        /// </summary>
        public static bool DeletePurchaseRegisterUsingParty(PurchageRegisterMaster_DALC dalc, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            return FacadeErrorBridge.Run((ref WebtelException.WebtelException e) => dalc.Delete(entities, ref e), ref webexception);
        }
    }

    public static class GSTR2B_PurchaseRegisterMaster_DALC
    {
        /// <summary>
        /// Needs a PurchageRegisterMaster2B_DALC rather than the GSTR-2 register object, because
        /// GetInvoiceData is called on the 2B class.
        /// </summary>
        public static DataSet Get_PurchaseData2B(PurchageRegisterMaster2B_DALC dalc, long InvoiceId, ref BrasatiaException.BrasatiaException webexception)
        {
            return FacadeErrorBridge.Run((ref WebtelException.WebtelException e) => dalc.GetInvoiceData(InvoiceId, ref e), ref webexception);
        }
    }

    public static class GST2ARegisterMaster_DALC
    {
        /// <summary>
        /// MonthId comes before Fyear here, matching GetInvoiceData2A; both are int, so swapping
        /// them would still compile but query the wrong period.
        /// </summary>
        public static DataSet GetPurchageInvoiceData2A(PurchageRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int MonthId, int Fyear, ref BrasatiaException.BrasatiaException webexception) { return dalc.GetInvoiceData2A(AssesseeId, PremiseId, MonthId, Fyear, ref webexception); }
    }

    /// <summary>
    /// The nesting gives callers the dotted name API_GSTR2.GetData_DALC.
    /// </summary>
    public static class API_GSTR2
    {
        public static class GetData_DALC
        {
            /// <summary>The invoice list for approval read from the downloaded (ANX-2) data.</summary>
            public static DataSet ReconGSTR2GetInvoiceListForApproval(PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, ref BrasatiaException.BrasatiaException webexception) { return dalc.GetInvoicelistForApprovalANX2(AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref webexception); }
        }
    }

    public static class GSTR2B_EligibilityITC_DALC
    {
        /// <summary>
        /// Straight pass-through, so the target takes a ref BrasatiaException.
        /// </summary>
        public static DataSet GetB2B_EligibilityITC(PurchageRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception) { return dalc.GetB2B_EligibilityITC(AssesseeId, PremiseId, Fyear, MonthId, ref webexception); }
    }

    /// <summary>
    /// The GSTR-4 annual 2A summary; GetRemotClassObject.OnlineGstr1Gstr2.cs reaches it through its field
    /// GetGSTR_4ADataAnnualy2A (GetRemotClassObject.Gstr4AAnnualQuery.cs).
    /// </summary>
    public sealed class Gstr4AAnnualQuery
    {
        /// <summary>
        /// This is an instance method on a sealed class with no fields, so a caller needs an
        /// instance but no setup.
        /// </summary>
        public DataSet GetGSTR_4ADataAnnualy2A(PurchageRegisterMaster_DALC dalc, int Module, long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
        {
            // Goes through the bridge; Module and the MonthFrom to MonthTo range are forwarded
            // unchanged.
            return FacadeErrorBridge.Run((ref WebtelException.WebtelException e) => dalc.GetGSTR_4ADataAnnualy2A(Module, AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref e), ref webexception);
        }
    }

    /// <summary>The purchase-register jobs of GetRemotClassObject.OnlineGstr1Gstr2.cs, joined to PurchageRegisterMaster_DALC's methods.</summary>
    public static class PurchaseRegisterMaster_DALC
    {
        /// <summary>
        /// The overload with a MonthId calls CheckGSTR2ATransMonthly with the ids.
        /// </summary>
        public static DataSet CheckGSTR2ATrans(PurchageRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception) { return dalc.CheckGSTR2ATransMonthly(AssesseeId, PremiseId, Fyear, MonthId, ref webexception); }
        /// <summary>
        /// The overload without a month calls CheckGSTR2ATrans.
        /// </summary>
        public static DataSet CheckGSTR2ATrans(PurchageRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception) { return dalc.CheckGSTR2ATrans(AssesseeId, PremiseId, Fyear, ref webexception); }
        /// <summary>
        /// Forwards only the error object, so what DeletePurchageRegister removes is decided inside
        /// the data layer.
        /// </summary>
        public static bool DeletePurchaseRegister(PurchageRegisterMaster_DALC dalc, ref BrasatiaException.BrasatiaException webexception) { return dalc.DeletePurchageRegister(ref webexception); }
        public static DataSet GetPurchageInvoiceData(PurchageRegisterMaster_DALC dalc, long InvoiceId, ref BrasatiaException.BrasatiaException webexception) { return dalc.GetInvoiceData(InvoiceId, ref webexception); }
        public static DataSet GSTR2GetInvoiceList(PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception) { return dalc.GetInvoicelist(AssesseeId, PremiseId, Fyear, MonthId, ref webexception); }
        /// <summary>
        /// Returns the data layer's bool instead of a DataSet; the ids are double, as in
        /// GSTR2GetInvoiceList.
        /// </summary>
        public static bool Check2AInvoiceexist(PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception) { return dalc.Check2AInvoiceexist(AssesseeId, PremiseId, Fyear, MonthId, ref webexception); }

        /// <summary>Saves the edited rows of the register (BaseDALC.UpdateNewV1).</summary>
        public static bool Update2BPurchaseRegister(PurchageRegisterMaster_DALC dalc, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // UpdateNewV1 takes a ref WebtelException, so the save goes through the bridge with
            // the whole entity list.
            return FacadeErrorBridge.Run((ref WebtelException.WebtelException e) => dalc.UpdateNewV1(entities, ref e), ref webexception);
        }

        /// <summary>
        /// This is the register form of the approval list; ReconGSTR2GetInvoiceListForApproval
        /// reads the downloaded data instead. IsISD is passed unchanged.
        /// </summary>
        public static DataSet GSTR2GetInvoiceListForApproval(PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, int IsISD, ref BrasatiaException.BrasatiaException webexception) { return dalc.GetInvoicelistForApproval(AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref webexception); }

        public static DataSet PurchageRegisterMaster_DALC_GetPartyWithInvoice(PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, TransactionType obj_TransType, ref BrasatiaException.BrasatiaException webexception)
        {
            // Goes through the bridge; obj_TransType is forwarded as received.
            return FacadeErrorBridge.Run((ref WebtelException.WebtelException e) => dalc.GetPartyWithInvoice(AssesseeId, PremiseId, Fyear, MonthId, obj_TransType, ref e), ref webexception);
        }

        /// <summary>
        /// Unlike the method above it, this passes webexception straight on and adds IsISD after
        /// the transaction type.
        /// </summary>
        public static DataSet PurchageRegisterMaster_DALC_GetUnMappedPartyWithInvoice(PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, int IsISD, ref BrasatiaException.BrasatiaException webexception) { return dalc.GetUnMappedPartyWithInvoice(AssesseeId, PremiseId, Fyear, MonthId, obj_TransactionType, IsISD, ref webexception); }
        public static DataSet PurchageRegisterMaster_DALC_GetUnMappedParty(PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception) { return dalc.GetUnMappedParty(AssesseeId, PremiseId, Fyear, MonthId, ref webexception); }
        /// <summary>
        /// filtertype comes first, ahead of the ids, in the order GetInvoicelistCons takes it.
        /// </summary>
        public static DataSet GetInvoicelistCons(PurchageRegisterMaster_DALC dalc, int filtertype, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception) { return dalc.GetInvoicelistCons(filtertype, AssesseeId, PremiseId, Fyear, MonthId, ref webexception); }
        public static bool GetCFSData(PurchageRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception) { return dalc.GetCFSData(AssesseeId, PremiseId, Fyear, MonthId, obj_TransactionType, ref webexception); }
        /// <summary>
        /// Forwards to GetSnoData, whose name differs from this one only in case.
        /// </summary>
        public static bool GetSNOData(PurchageRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception) { return dalc.GetSnoData(AssesseeId, PremiseId, Fyear, MonthId, obj_TransactionType, ref webexception); }
        public static DataSet Get_B2BalldataforSummary(PurchageRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception) { return dalc.Get_B2BalldataforSummary(AssesseeId, PremiseId, Fyear, MonthId, ref webexception); }
        public static DataSet GetGSTR2ADataAnnualy(PurchageRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception) { return dalc.GetGSTR2ADataAnnualy(AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception); }
        /// <summary>
        /// Takes only the assessee and calls GetDALC_PremiseName.
        /// </summary>
        public static DataSet GetRemote_PremiseName(PurchageRegisterMaster_DALC dalc, long AssesseeId, ref BrasatiaException.BrasatiaException webexception) { return dalc.GetDALC_PremiseName(AssesseeId, ref webexception); }
        /// <summary>
        /// The 2A annual form adds Module in front of the same month range as GetGSTR2ADataAnnualy.
        /// </summary>
        public static DataSet GetGSTR2ADataAnnualy2A(PurchageRegisterMaster_DALC dalc, int Module, long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception) { return dalc.GetGSTR2ADataAnnualy2A(Module, AssesseeId, PremiseId, Fyear, MonthFrom, MonthTo, ref webexception); }
        public static DataSet GetVendorStatusData(PurchageRegisterMaster_DALC dalc, long AssesseeID, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception) { return dalc.GetVendorStatusData(AssesseeID, PremiseId, Fyear, ref webexception); }
        /// <summary>
        /// Takes no error object and no filter, and calls GetPurchaseJan2020Data with no arguments.
        /// </summary>
        public static DataSet GetPurchaseJan2020Data(PurchageRegisterMaster_DALC dalc) { return dalc.GetPurchaseJan2020Data(); }
        /// <summary>
        /// StateCode goes last, just before the error object.
        /// </summary>
        public static DataSet GetGSTR3BValidationData(PurchageRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, string StateCode, ref BrasatiaException.BrasatiaException webexception) { return dalc.GetGSTR3BValidationData(AssesseeId, PremiseId, Fyear, MonthId, StateCode, ref webexception); }

        public static DataSet GetDownloadedCDNRmonthList(PurchageRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            // Goes through the bridge with no month, because the month list is read per financial
            // year.
            return FacadeErrorBridge.Run((ref WebtelException.WebtelException e) => dalc.GetDownloadedCDNRmonthList(AssesseeId, PremiseId, Fyear, ref e), ref webexception);
        }

        public static DataSet GetDataSet(PurchageRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
        {
            // The ArrayList is forwarded through the bridge unchanged; GetDataSet decides how its
            // contents are used.
            return FacadeErrorBridge.Run((ref WebtelException.WebtelException e) => dalc.GetDataSet(AssesseeId, PremiseId, Fyear, MonthId, AL, ref e), ref webexception);
        }
    }
}

namespace GSTUtility.GSTR1_NEW
{
    /// <summary>The GSTR-1 invoice list run through a named procedure and action (SaleRegisterMaster_DALC.GetInvoicelistConsNew).</summary>
    public static class GST_SaleRegister_Rep_DALC
    {
        /// <summary>
        /// This class sits in GSTUtility.GSTR1_NEW, so DataBaseWrapper is named with its Support
        /// namespace; Procname and Action reach GetInvoicelistConsNew unchanged.
        /// </summary>
        public static DataSet GetInvoiceList(Support.DataBaseWrapper db, double AssesseeId, double PremiseId, int Fyear, int MonthId, string Procname, int Action, ref BrasatiaException.BrasatiaException webexception) { return db.GetInvoicelistConsNew(AssesseeId, PremiseId, Fyear, MonthId, Procname, Action, ref webexception); }
    }
}
