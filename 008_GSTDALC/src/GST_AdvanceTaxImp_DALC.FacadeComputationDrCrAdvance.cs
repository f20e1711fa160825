/*
 * Adapts the advance-tax and advance-adjustment data layers for callers that hold a
 * WebtelException, by subclassing GST_AdvanceTaxImp_DALC and GST_AdvanceAdjustment_DALC and
 * exposing their methods under other names. Some base methods report through a BrasatiaException;
 * those calls go through AdvanceFacadeError.Run, which hands the base method a BrasatiaException
 * and then carries the outcome back into the caller's object. Insert, delete and update take a
 * WebtelException directly, so they go through Carrier, which only replaces a null error object
 * before the base call. The subclasses add no state: every method forwards once and returns the
 * base result unchanged, so the base classes' rules on arguments and results hold as they are.
 */
using System.Collections.Generic;
using System.Data;
using GSTEntity;

namespace GSTDALC
{
    /// <summary>
    /// The names GetRemotClassObject.ComputationDrCrAdvance.cs builds the advance-tax data layers under (GST_AdvanceTaxImpDALC,
    /// GST_AdvanceTaxImpMasterDALC, GST_AdvanceAdjustmentDALC), with the method names it calls, joined to
    /// GST_AdvanceTaxImp_DALC and GST_AdvanceAdjustment_DALC. The callers hold a WebtelException; the
    /// advance-tax layer reports through a BrasatiaException, carried back into it.
    /// </summary>
    internal static class AdvanceFacadeError
    {
        /// <summary>
        /// The shape of a base-class call that reports through a BrasatiaException by ref; the
        /// forwarders pass lambdas of this type so that Run can supply the error object.
        /// </summary>
        internal delegate R BrasatiaCall<R>(ref BrasatiaException.BrasatiaException error);

        /// <summary>
        /// Runs the call with a BrasatiaException and maps the outcome back onto the caller's
        /// WebtelException. If the caller's object already is a BrasatiaException, or is null, the
        /// caller ends up with whatever object the call left in the ref variable. A caller holding
        /// some other WebtelException keeps its own object, and only a non-empty message from the
        /// call is added to it through LogInfo, so its other fields are left as they were.
        /// </summary>
        internal static R Run<R>(BrasatiaCall<R> call, ref WebtelException.WebtelException webexception)
        {
            // Reuses the caller's object when it is a BrasatiaException, so the call writes into
            // that same object; otherwise, including when the caller passed null, a fresh one is
            // made.
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            R result = call(ref error);
            // Example: a caller passing null ends with the BrasatiaException the call left. A
            // caller passing a plain WebtelException, whose call set the message "x", keeps its
            // own object and gets "x" logged on it.
            if (webexception == null || webexception is BrasatiaException.BrasatiaException)
                webexception = error;
            else if (!string.IsNullOrEmpty(error.getExceptionMessage()))
                webexception.LogInfo(error.getExceptionMessage());
            return result;
        }

        /// <summary>
        /// Gives the write-side forwarders a non-null object to pass by ref. The caller's own
        /// object is returned unchanged when present.
        /// </summary>
        internal static WebtelException.WebtelException Carrier(WebtelException.WebtelException webexception)
        {
            return webexception ?? new WebtelException.WebtelException();
        }
    }

    /// <summary>Advance tax received (import register), read side.</summary>
    public class GST_AdvanceTaxImpDALC : GST_AdvanceTaxImp_DALC
    {
        public GST_AdvanceTaxImpDALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        /// <summary>
        /// Inside the lambda e is a BrasatiaException, and a ref argument must match its parameter
        /// type exactly. That picks the base overload with the same name instead of this method, so
        /// the call does not recurse.
        /// </summary>
        public DataSet GetAdvanceById(double AssesseeId, double PremiseId, int Fyear, int MonthId, double Id, ref WebtelException.WebtelException webexception)
        {
            return AdvanceFacadeError.Run((ref BrasatiaException.BrasatiaException e) => GetAdvanceById(AssesseeId, PremiseId, Fyear, MonthId, Id, ref e), ref webexception);
        }

        /// <summary>
        /// Forwards to GetAdvanceList; only the public name differs.
        /// </summary>
        public DataSet GetAdvanceTaxList(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            return AdvanceFacadeError.Run((ref BrasatiaException.BrasatiaException e) => GetAdvanceList(AssesseeId, PremiseId, Fyear, MonthId, ref e), ref webexception);
        }

        public DataSet GetCurrentYearData(double AssesseeId, double PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            return AdvanceFacadeError.Run((ref BrasatiaException.BrasatiaException e) => GetCurrentYearData(AssesseeId, PremiseId, Fyear, ref e), ref webexception);
        }

        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            return AdvanceFacadeError.Run((ref BrasatiaException.BrasatiaException e) => GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref e), ref webexception);
        }

        /// <summary>Empties the advance-tax register (GST_AdvanceTaxImp_DALC.DeleteSaleRegister).</summary>
        public bool Delete_GST_AdvanceTaxImp(ref WebtelException.WebtelException webexception)
        {
            return AdvanceFacadeError.Run((ref BrasatiaException.BrasatiaException e) => DeleteSaleRegister(ref e), ref webexception);
        }

        public DataSet DALC_GetAdvanceTaxImpInvoiceData(long InvoiceId, ref WebtelException.WebtelException webexception)
        {
            return AdvanceFacadeError.Run((ref BrasatiaException.BrasatiaException e) => GetInvoiceData(InvoiceId, ref e), ref webexception);
        }

        /// <summary>
        /// Same-name forward as in GetAdvanceById: the BrasatiaException ref argument selects the
        /// base overload.
        /// </summary>
        public bool DeleteRecordById(long AdvanceId, ref WebtelException.WebtelException webexception)
        {
            return AdvanceFacadeError.Run((ref BrasatiaException.BrasatiaException e) => DeleteRecordById(AdvanceId, ref e), ref webexception);
        }
    }

    /// <summary>Advance tax received (import register), write side and document checks.</summary>
    public class GST_AdvanceTaxImpMasterDALC : GST_AdvanceTaxImp_DALC
    {
        public GST_AdvanceTaxImpMasterDALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        public bool InsertGST_AdvanceTaxImportMaster(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            // Uses Carrier rather than Run because InsertNew takes the WebtelException itself. The
            // object left after the call, possibly one InsertNew swapped in, is written back to
            // the caller.
            WebtelException.WebtelException e = AdvanceFacadeError.Carrier(webexception);
            bool result = InsertNew(entities, ref e);
            webexception = e;
            return result;
        }

        public bool DeleteRegMaster(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = AdvanceFacadeError.Carrier(webexception);
            bool result = Delete(entities, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Calls UpdateNew, not Update: an Update call with these arguments would resolve to this
        /// method and recurse.
        /// </summary>
        public bool Update(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = AdvanceFacadeError.Carrier(webexception);
            bool result = UpdateNew(entities, ref e);
            webexception = e;
            return result;
        }

        /// <summary>
        /// Document checks go through Run, so their base methods report through a BrasatiaException
        /// that is mapped back as Run describes.
        /// </summary>
        public bool DALC_IfDocExist(long AssesseeId, long PremiseId, int Fyear, long InvoiceId, string InvoiceNo, ref WebtelException.WebtelException webexception)
        {
            return AdvanceFacadeError.Run((ref BrasatiaException.BrasatiaException e) => IfDocExist(AssesseeId, PremiseId, Fyear, InvoiceId, InvoiceNo, ref e), ref webexception);
        }

        public bool IsDocUtilized(long InvoiceId, ref WebtelException.WebtelException webexception)
        {
            return AdvanceFacadeError.Run((ref BrasatiaException.BrasatiaException e) => IfDocUtilized(InvoiceId, ref e), ref webexception);
        }
    }

    /// <summary>Advance adjustment (GST_AdvanceAdjustment_DALC) under the method names GetRemotClassObject.ComputationDrCrAdvance.cs calls.</summary>
    public class GST_AdvanceAdjustmentDALC : GST_AdvanceAdjustment_DALC
    {
        public GST_AdvanceAdjustmentDALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        /// <summary>
        /// Adjustment reads take the caller's WebtelException straight through, so no mapping is
        /// needed; the arguments keep the base method's order and only the name differs.
        /// </summary>
        public DataSet GST_AdvanceAdjustment_DALC_GetDataAdjustmentByAdvanceId(int Fyear, int MonthId, double Assesseeid, double PremiseId, int FormType, double AdvanceId, ref WebtelException.WebtelException webexception)
        {
            return GetDataGST_AdjustmentByAdvanceid(Fyear, MonthId, Assesseeid, PremiseId, FormType, AdvanceId, ref webexception);
        }

        /// <summary>
        /// Uses Carrier so that a null caller object is replaced before InsertNew receives it by
        /// ref.
        /// </summary>
        public bool gst_advanceadjustment_DALC_Insertgst_advanceadjustment(List<EntityPChild> entities, ref WebtelException.WebtelException webexception)
        {
            WebtelException.WebtelException e = AdvanceFacadeError.Carrier(webexception);
            bool result = InsertNew(entities, ref e);
            webexception = e;
            return result;
        }

        public DataSet GST_AdvanceAdjustment_DALC_GetDataGST_AdvanceAdjustmentList(int Fyear, int MonthId, double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            return GetDataGST_AdvanceAdjustmentList(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
        }

        public DataSet gst_advanceadjustment_DALC_GetDatagst_advanceadjustmentById(double prmgst_advanceadjustmentId, int Fyear, int MonthId, double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            return GetDatagst_advanceadjustmentById(prmgst_advanceadjustmentId, Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
        }

        public DataSet GST_AdvanceAdjustment_DALC_GetDataSaleRegisterByPartyList(int Fyear, int MonthId, double Assesseeid, double PremiseId, string PartyIdList, int FormType, ref WebtelException.WebtelException webexception)
        {
            return GetDataGST_SaleRegisterByPartyList(Fyear, MonthId, Assesseeid, PremiseId, PartyIdList, FormType, ref webexception);
        }

        public DataSet GST_AdvanceAdjustment_DALC_GetDataSaleRegister(int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, int FormType, ref WebtelException.WebtelException webexception)
        {
            return GetDataGST_SaleRegister(Fyear, MonthId, Assesseeid, PremiseId, PartyMasterId, FormType, ref webexception);
        }
    }
}
