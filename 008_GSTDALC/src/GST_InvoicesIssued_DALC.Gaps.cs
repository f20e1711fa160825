/*
 * Supplies GST_InvoicesIssued_DALC with the private helpers and constant holders its other members
 * call. Reads go through RetrieveData to DalcQueryRunner.Select with this instance, and error
 * logging and formatting go to DalcLog. The nested static classes keep no state, so their members
 * can be used in any order and from any instance. GetModeParameterTable and
 * Utility.GetEmptyDataSet build a new empty object on every call, so nothing one caller adds is
 * seen by another.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_InvoicesIssued_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_InvoicesIssued_DALC
    {
        /// <summary>
        /// Returns a dictionary with zero entries. Because a new one is built on each call, a
        /// caller may add to it without affecting later calls.
        /// </summary>
        private static Dictionary<string, string> GetModeParameterTable()
        {
            return new Dictionary<string, string>();
        }

        /// <summary>
        /// As a nested type, this Utility is found before any namespace-level Utility when the
        /// class's members name it, so calls here reach this empty-DataSet helper.
        /// </summary>
        private static class Utility
        {
            /// <summary>
            /// The DataSet has no tables, so Tables.Count is 0. Indexing Tables[0] on it throws
            /// IndexOutOfRangeException instead of yielding an empty table.
            /// </summary>
            public static DataSet GetEmptyDataSet() { return new DataSet(); }
        }

        /// <summary>
        /// Hands this instance and the query map unchanged to DalcQueryRunner.Select and returns
        /// its DataSet. Error is passed by ref, so an error object that Select fills or replaces
        /// reaches the caller. T may be any WebtelException type with a public parameterless
        /// constructor.
        /// </summary>
        private DataSet RetrieveData<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Select(this, queries, ref error);
        }

        /// <summary>The delete statement built from the condition is not part of this source.</summary>
        private bool DeleteTableDataPS<T>(string condition, ref T error) where T : WebtelException.WebtelException, new()
        {
            throw new NotSupportedException("The invoices-issued delete statement is not part of this source.");
        }

        private static class ApplicationMsg
        {
            /// <summary>
            /// Each message constant holds its own name as text, e.g. msgSuccess is the string
            /// msgSuccess, so comparing a result to it compares those literal words.
            /// </summary>
            public const string msgSuccess = "msgSuccess";
            public const string msgFailed = "msgFailed";
        }

        private static class ConstantLib
        {
            /// <summary>
            /// Passes error and text unchanged to DalcLog.Error and returns nothing, so a caller
            /// gets no result back from logging.
            /// </summary>
            public static void exceptionLog(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        private static class ExceptioFlow
        {
            /// <summary>
            /// Returns the text DalcLog.Format builds from ex. Ex is not rethrown here, so the
            /// caller decides what follows.
            /// </summary>
            public static string DALCException(Exception ex) { return DalcLog.Format(ex); }
        }

        /// <summary>Keys and trace texts are their own names; the column, condition and table texts are not part of this source.</summary>
        private static class GSTConstants
        {
            /// <summary>
            /// FUN_STRT and FUN_ERR end in one space, so text joined after them stays apart, e.g.
            /// FUN_STRT followed by GetData reads FUN_STRT GetData.
            /// </summary>
            public const string FUN_STRT = "FUN_STRT ";
            public const string FUN_ERR = "FUN_ERR ";
            public const string GSTR1_TBL = "GSTR1_TBL";
            public const string GSTR1_GENERATED_TBL = "GSTR1_GENERATED_TBL";
            public const string INVOICEPRINT_TBL = "INVOICEPRINT_TBL";
            public const string INVOICEPRINT_DEL_TBL = "INVOICEPRINT_DEL_TBL";
            /// <summary>
            /// A bare comma with no space: joining the values 5 and 7 with it gives 5,7.
            /// </summary>
            public const string PARAMETERSEP = ",";
            public const int INT_VALUE_ZERO = 0;
            public static string FLDNM_ASSESSEEID { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
            public static string FYEAR_FLD { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
            public static string GROUPONCOND { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
            public static string GSTR3BISFILED_NO_VAL { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
            public static string GST_INVOICESISSUED_ID_COND { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
            public static string GST_INVOICESISSUED_TN { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
            public static string MONTHID_FLD { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
            public static string PREMISEID_FLD { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
            public static string QRTDTSVDRNOT_FLD { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
            public static string QRTR_FLD { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
            public static string QRTSVDORNOT_FLD { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
        }

        private static class DALConstants
        {
            public const string TABLE_NAME_PARM = "TABLE_NAME_PARM";
            /// <summary>
            /// EQUAL_SING is a single equals sign and the two brace constants are single
            /// parentheses, so a condition c joined as open, c, closed yields (c).
            /// </summary>
            public const string EQUAL_SING = "=";
            public const string DB_OPR_BRCE_OPEN = "(";
            public const string DB_OPR_BRCE_CLOSED = ")";
            public static string TABLEINSCOND { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
            public static string TABLE_INSCOND { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
            public static string TABLE_PKCOND_PARM { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
            public static string TABLE_REALTIONALOP { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
        }

        private static class MSSQLConstants
        {
            public static class SPparameterName
            {
                public static string AssesseeId { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
                public static string GSTR1isfiledId { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
                public static string MonthId { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
                public static string PremiseId { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
                public static string UserId { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
                public static string fyear { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
            }

            public static class TransactionTables
            {
                public static string GST_GSTR1_SP { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
                public static string GST_INVOICESISSUED_FORPRINT_DEL_SP { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
                public static string GST_INVOICESISSUED_FORPRINT_SP { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
                public static string GST_IS_GSTR1_GENERATED_SP { get { throw new NotSupportedException("The invoices-issued SQL text is not part of this source."); } }
            }
        }
    }
}
