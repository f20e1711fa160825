/*
 * Turns each computation, dashboard and invalid-data request into one stored-procedure call. P
 * builds named MySqlParameters, RunProcedure adapts the caller's generic error holder to the
 * WebtelException holder that ExecuteProcedure takes and copies it back, and HasRows turns a
 * result into a yes or no. Most calls send the period keys under the same names: I_ASSESSEEID,
 * I_PREMISE_ID, I_FYEAR and I_MONTHID. The drill-down members instead build a DALC on Company,
 * which is made from mdl_dbname each time it is read.
 */
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTUtility;
using MySql.Data.MySqlClient;

namespace Support
{
    /// <summary>
    /// The computation, dashboard and invalid-data calls of GetRemotClassObject.OnlineGstr1Gstr2.cs and .ComputationDrCrAdvance.cs. Invoice
    /// and business-unit lookups go to the data layers that hold them (SaleRegisterMaster_DALC,
    /// GST_BusinessPlace_DALC); the computations run the stored procedure of their job with the period
    /// keys as parameters (BaseDALC.ExecuteProcedure, as GstDalcExtras does). A check reports true when
    /// its procedure returns any row.
    /// </summary>
    internal sealed partial class QueryMapDalc
    {
        /// <summary>
        /// A new object is built on every read and carries only DBOrganisation from mdl_dbname, so
        /// each drill-down DALC gets its own application object pointed at this company's database.
        /// </summary>
        private GSTApplicatationClass Company { get { return new GSTApplicatationClass { DBOrganisation = mdl_dbname }; } }

        /// <summary>
        /// T lets each caller keep its own exception type. ExecuteProcedure takes a WebtelException
        /// by ref, and a ref argument must match its parameter's type exactly, so a local of the
        /// base type stands in.
        /// </summary>
        private DataSet RunProcedure<T>(string procedure, ref T webexception, params MySqlParameter[] parameters) where T : WebtelException.WebtelException
        {
            WebtelException.WebtelException error = webexception;
            // A null holder is replaced with a plain WebtelException, so the procedure call always
            // has a holder to work with.
            if (error == null)
                error = new WebtelException.WebtelException();
            // The params array is copied into a new List for ExecuteProcedure; an empty array
            // gives an empty list.
            DataSet result = ExecuteProcedure(procedure, new List<MySqlParameter>(parameters), ref error);
            // The holder is copied back only when it is a T. For example, if T is
            // BrasatiaException and the caller passed null, the local is a plain WebtelException,
            // so the caller's variable stays null unless ExecuteProcedure put a T there.
            if (error is T)
                webexception = (T)error;
            return result;
        }

        /// <summary>
        /// Returns false for a null set, a set with no tables, or a set whose tables are all empty.
        /// It returns true at the first table with a row; tables of 0 and 3 rows give true.
        /// </summary>
        private static bool HasRows(DataSet ds)
        {
            if (ds == null)
                return false;
            foreach (DataTable table in ds.Tables)
                if (table.Rows.Count > 0)
                    return true;
            return false;
        }

        /// <summary>
        /// The name must match the procedure's declared parameter; the value goes in untyped, and
        /// MySqlParameter infers the database type from the object.
        /// </summary>
        private static MySqlParameter P(string name, object value) { return new MySqlParameter(name, value); }

        // ---- dashboard ----

        public DataSet PreDashboardGetTransactionsSummary<T>(int Fyear, int MonthId, double AssesseeId, double PremiseId, ref T webexception) where T : WebtelException.WebtelException
        {
            // Sends the four keys of one month; the GSTR-2 call below differs only in the
            // procedure name.
            return RunProcedure("USP_DASHBOARD_GSTR1_TRANSACTION_SUMMARY", ref webexception, P("I_ASSESSEEID", AssesseeId), P("I_PREMISE_ID", PremiseId), P("I_FYEAR", Fyear), P("I_MONTHID", MonthId));
        }

        public DataSet PrePurchaseDashboardGetTransactionsSummary<T>(int Fyear, int MonthId, double AssesseeId, double PremiseId, ref T webexception) where T : WebtelException.WebtelException
        {
            return RunProcedure("USP_DASHBOARD_GSTR2_TRANSACTION_SUMMARY", ref webexception, P("I_ASSESSEEID", AssesseeId), P("I_PREMISE_ID", PremiseId), P("I_FYEAR", Fyear), P("I_MONTHID", MonthId));
        }

        // ---- computation ----

        public DataSet GetDataComputation<T>(int Fyear, int MonthId, double AssesseeId, double PremiseId, int ComputationType, int argtype, ref T webexception, int Carry2AData, int Carry2ADate, int IsFrom2A2B, bool RefreshPartyType) where T : WebtelException.WebtelException
        {
            // Besides the period keys, ComputationType, argtype and the three 2A/2B flags go as
            // given. RefreshPartyType goes as an int, so true is sent as 1 and false as 0.
            return RunProcedure("USP_GET_COMPUTATION", ref webexception, P("I_ASSESSEEID", AssesseeId), P("I_PREMISE_ID", PremiseId), P("I_FYEAR", Fyear), P("I_MONTHID", MonthId),
                P("I_COMPUTATIONTYPE", ComputationType), P("I_ARGTYPE", argtype), P("I_CARRY2ADATA", Carry2AData), P("I_CARRY2ADATE", Carry2ADate), P("I_ISFROM2A2B", IsFrom2A2B), P("I_REFRESHPARTYTYPE", RefreshPartyType ? 1 : 0));
        }

        /// <summary>The computation grid of the period.</summary>
        public DataSet GetDataComputation<T>(int Fyear, int MonthId, double AssesseeId, double PremiseId, ref T webexception) where T : WebtelException.WebtelException
        {
            // This overload has only the period keys and runs the grid procedure rather than
            // USP_GET_COMPUTATION, so the overload a caller picks decides which procedure runs.
            return RunProcedure("USP_GET_COMPUTATION_GRID", ref webexception, P("I_ASSESSEEID", AssesseeId), P("I_PREMISE_ID", PremiseId), P("I_FYEAR", Fyear), P("I_MONTHID", MonthId));
        }

        public DataSet GetDataComputation_Composition<T>(int Fyear, int MonthId, double AssesseeId, double PremiseId, ref T webexception) where T : WebtelException.WebtelException
        {
            return RunProcedure("USP_GET_COMPUTATION_COMPOSITION", ref webexception, P("I_ASSESSEEID", AssesseeId), P("I_PREMISE_ID", PremiseId), P("I_FYEAR", Fyear), P("I_MONTHID", MonthId));
        }

        /// <summary>MonthId holds the quarter's months as the client sends them (a comma list).</summary>
        public DataSet GetDataComputationQtrly<T>(int Fyear, string MonthId, double AssesseeId, double PremiseId, int ComputationType, ref T webexception) where T : WebtelException.WebtelException
        {
            // The string goes into I_MONTHID as a single value; it is not split here.
            return RunProcedure("USP_GET_COMPUTATION_QTRLY", ref webexception, P("I_ASSESSEEID", AssesseeId), P("I_PREMISE_ID", PremiseId), P("I_FYEAR", Fyear), P("I_MONTHID", MonthId), P("I_COMPUTATIONTYPE", ComputationType));
        }

        public DataSet GetDataComputationISD<T>(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException
        {
            // The ISD computation takes long ids where the other computations take double, but it
            // uses the same parameter names.
            return RunProcedure("USP_GET_COMPUTATION_ISD", ref webexception, P("I_ASSESSEEID", AssesseeId), P("I_PREMISE_ID", PremiseId), P("I_FYEAR", Fyear), P("I_MONTHID", MonthId));
        }

        /// <summary>The annual computation: the caller names the procedure.</summary>
        public DataSet GetComputationAnnual<T>(long AssesseeId, long PremiseId, long args_fyear, string args_statecode, string ProcedureName, ref T webexception) where T : WebtelException.WebtelException
        {
            // The procedure named by the caller runs with these four parameters only: there is no
            // month key, and the state code goes as a string.
            return RunProcedure(ProcedureName, ref webexception, P("I_ASSESSEEID", AssesseeId), P("I_PREMISE_ID", PremiseId), P("I_FYEAR", args_fyear), P("I_STATECODE", args_statecode));
        }

        public DataSet GetPendingStatusRegSez<T>(int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException
        {
            // Sends only the fiscal year and the month, with no assessee or premise key.
            return RunProcedure("USP_GET_PENDING_STATUS_REGSEZ", ref webexception, P("I_FYEAR", Fyear), P("I_MONTHID", MonthId));
        }

        /// <summary>The computation record of the period; its Id is that of the first row found (0 when none).</summary>
        public GSTEntity.GST_CheckRecord IfRecordExist<T>(double AssesseeId, double PremiseId, int MonthId, int Fyear, ref T webexception, int FormType = 0) where T : WebtelException.WebtelException
        {
            // A new GST_CheckRecord is returned even when nothing is found, so this method never
            // returns null; only a found, non-null value sets its Id.
            GSTEntity.GST_CheckRecord record = new GSTEntity.GST_CheckRecord();
            DataSet ds = RunProcedure("USP_COMPUTATION_IFRECORDEXIST", ref webexception, P("I_ASSESSEEID", AssesseeId), P("I_PREMISE_ID", PremiseId), P("I_FYEAR", Fyear), P("I_MONTHID", MonthId), P("I_FORMTYPE", FormType));
            // HasRows can be true because of a later table while table 0 is empty, so table 0 is
            // checked again before it is indexed. DBNull is skipped because Convert.ToInt64 throws
            // on it. Tables of 0 and 2 rows leave Id unset.
            if (HasRows(ds) && ds.Tables[0].Rows.Count > 0 && ds.Tables[0].Rows[0][0] != System.DBNull.Value)
                record.SetId(System.Convert.ToInt64(ds.Tables[0].Rows[0][0]));
            return record;
        }

        // ---- drill-down ----

        /// <summary>A sale invoice of the computation (SaleRegisterMaster_DALC.GetInvoiceData).</summary>
        public DataSet GetInvoiceData<T>(long InvoiceId, ref T webexception) where T : WebtelException.WebtelException
        {
            // Replaces a null holder and copies the holder back as RunProcedure does, but the call
            // goes to a SaleRegisterMaster_DALC built on Company rather than to a procedure.
            WebtelException.WebtelException error = webexception;
            if (error == null)
                error = new WebtelException.WebtelException();
            DataSet result = new SaleRegisterMaster_DALC(Company).GetInvoiceData(InvoiceId, ref error);
            if (error is T)
                webexception = (T)error;
            return result;
        }

        /// <summary>A debit/credit note (CDNR or CDNUR) of the computation.</summary>
        public DataSet GetDbCrData<T>(double NoteId, ref T webexception) where T : WebtelException.WebtelException
        {
            // Only the note id is sent, as a double under I_NOTEID; no period keys are needed.
            return RunProcedure("USP_GET_DEBIT_CREDIT_NOTE_DATA", ref webexception, P("I_NOTEID", NoteId));
        }

        /// <summary>The business units (business places) of the premise (GST_BusinessPlace_DALC, keyed by the premise's business vertical).</summary>
        public DataSet BusinessUnits(long AssesseeId, long PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            // The holder here is a BrasatiaException rather than a generic type, so a null is
            // replaced in the caller's own variable, and that object reaches the caller.
            if (webexception == null)
                webexception = new BrasatiaException.BrasatiaException();
            // The business-place list is looked up by PremiseId alone.
            return new GST_BusinessPlace_DALC(Company).GetDataGST_BusinessPlaceList(PremiseId, ref webexception);
        }

        // ---- invalid data ----

        public DataSet GetInvalidData<T>(double AssesseeId, double PremiseId, int Fyear, int MonthId, DealerType _DealerType, ref T webexception) where T : WebtelException.WebtelException
        {
            // The enum is sent as its int value under I_DEALERTYPE; the check methods below choose
            // Regular or Composition.
            return RunProcedure("USP_GET_INVALID_DATA", ref webexception, P("I_ASSESSEEID", AssesseeId), P("I_PREMISE_ID", PremiseId), P("I_FYEAR", Fyear), P("I_MONTHID", MonthId), P("I_DEALERTYPE", (int)_DealerType));
        }

        /// <summary>True when the GSTR-1 data of the month holds invalid rows.</summary>
        public bool GetCheckInvalidData<T>(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException
        {
            // Checks the month's regular-dealer rows; the result is true if any returned table has
            // a row.
            return HasRows(GetInvalidData(AssesseeId, PremiseId, Fyear, MonthId, DealerType.Regular, ref webexception));
        }

        public bool GetCheckInvalidDataQrtly<T>(double AssesseeId, double PremiseId, int Fyear, string MonthId, ref T webexception) where T : WebtelException.WebtelException
        {
            // The quarterly check runs its own procedure with the month list as one string instead
            // of going through GetInvalidData.
            return HasRows(RunProcedure("USP_GET_INVALID_DATA_QTRLY", ref webexception, P("I_ASSESSEEID", AssesseeId), P("I_PREMISE_ID", PremiseId), P("I_FYEAR", Fyear), P("I_MONTHID", MonthId)));
        }

        public bool GetCheckInvalidDataComposition<T>(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException
        {
            // Works like the regular check but passes DealerType.Composition.
            return HasRows(GetInvalidData(AssesseeId, PremiseId, Fyear, MonthId, DealerType.Composition, ref webexception));
        }

        /// <summary>
        /// Shared body for the seven invalid-row getters below, which differ only in the procedure
        /// they name.
        /// </summary>
        private DataSet GetInvalidRows<T>(string procedure, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException
        {
            return RunProcedure(procedure, ref webexception, P("I_ASSESSEEID", AssesseeId), P("I_PREMISE_ID", PremiseId), P("I_FYEAR", Fyear), P("I_MONTHID", MonthId));
        }

        /// <summary>
        /// Each getter returns the rows themselves, while the Check members only report whether any
        /// rows exist.
        /// </summary>
        public DataSet GetInvalidSalesData<T>(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException { return GetInvalidRows("USP_GET_INVALID_SALES_DATA", AssesseeId, PremiseId, Fyear, MonthId, ref webexception); }
        public DataSet GetInvalidPurchaseData<T>(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException { return GetInvalidRows("USP_GET_INVALID_PURCHASE_DATA", AssesseeId, PremiseId, Fyear, MonthId, ref webexception); }
        public DataSet GetInvalidDrCrNoteData<T>(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException { return GetInvalidRows("USP_GET_INVALID_DRCR_NOTE_DATA", AssesseeId, PremiseId, Fyear, MonthId, ref webexception); }
        public DataSet GetInvalidAdvanceData<T>(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException { return GetInvalidRows("USP_GET_INVALID_ADVANCE_DATA", AssesseeId, PremiseId, Fyear, MonthId, ref webexception); }
        public DataSet GetInvalidGSTR2DrCrData<T>(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException { return GetInvalidRows("USP_GET_INVALID_GSTR2_DRCR_DATA", AssesseeId, PremiseId, Fyear, MonthId, ref webexception); }
        public DataSet GetInvalidGSTR2AdvanceData<T>(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException { return GetInvalidRows("USP_GET_INVALID_GSTR2_ADVANCE_DATA", AssesseeId, PremiseId, Fyear, MonthId, ref webexception); }
        public DataSet GetGSTR4InvalidPurchaseData<T>(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref T webexception) where T : WebtelException.WebtelException { return GetInvalidRows("USP_GET_GSTR4_INVALID_PURCHASE_DATA", AssesseeId, PremiseId, Fyear, MonthId, ref webexception); }
    }
}
