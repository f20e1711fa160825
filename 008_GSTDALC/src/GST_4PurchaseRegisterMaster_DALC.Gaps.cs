/*
 * Gives GST_4PurchaseRegisterMaster_DALC its table and alias names, its query-text lookups, a
 * query runner, conversion helpers and the taxpayer-kind constants. Each query-text property
 * throws NotSupportedException when read, so any code path that reads one fails at that point.
 * Queries run through a Runner that wraps this instance and passes the query dictionary and error
 * object to DalcQueryRunner.Select. ConvertToInt turns any value into an int and falls back to 0
 * when the value's text is not a whole number. The taxpayer kinds are DatabaseType values, so
 * comparing against them is the same as comparing against those enum members.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_4PurchaseRegisterMaster_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_4PurchaseRegisterMaster_DALC
    {
        /// <summary>
        /// Each constant's value is its own name, so code using them gets exactly these strings as
        /// table or alias names.
        /// </summary>
        private static class ConstantsFunctions
        {
            public const string TBL = "TBL";
            public const string TBL1 = "TBL1";
            public const string TBL2 = "TBL2";
            public const string T = "T";
            public const string T1 = "T1";
        }

        /// <summary>The encoded table is not part of this source; this loader exists only so that its callers compile.</summary>
        private static class ConstantsValues
        {
            /// <summary>
            /// Every property in this class throws NotSupportedException on each read and never
            /// returns a string. A caller reading any of them stops with that exception unless it
            /// catches it.
            /// </summary>
            public static string V2001 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V2011 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V2044 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V2440 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V2668 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3002 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3003 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3004 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3005 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3006 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3007 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3226 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3227 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3228 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3229 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3230 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3231 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3232 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3233 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3234 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3235 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3236 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3237 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3238 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3239 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3240 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3244 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3245 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3246 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3247 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3248 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3249 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3250 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3251 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V3252 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V4001 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V4002 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V4003 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V4004 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V4005 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V4006 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V4007 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
            public static string V5001 { get { throw new NotSupportedException("The purchase-register SQL text is not part of this source."); } }
        }

        /// <summary>
        /// Marker strings whose values equal their names.
        /// </summary>
        private static class CV
        {
            public const string CSSC = "CSSC";
            public const string CSEC = "CSEC";
        }

        /// <summary>
        /// A new Runner bound to this instance is made on every read. Nothing is cached, so no
        /// state carries from one query to the next.
        /// </summary>
        private Runner idmxObjConnection { get { return new Runner(this); } }

        private sealed class Runner
        {
            private readonly BaseDALC dalc;
            public Runner(BaseDALC dalc) { this.dalc = dalc; }

            /// <summary>
            /// Passes the owning DALC, the query dictionary and the error object by ref to
            /// DalcQueryRunner.Select, so any change the runner makes to the error reaches the
            /// caller.
            /// </summary>
            public DataSet GetDataSet<T>(CommandType type, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Select(dalc, queries, ref error);
            }
        }

        private static class Utility
        {
            /// <summary>
            /// The text comes from DalcLog.Format, so it matches what the other DALCs produce for
            /// the same exception.
            /// </summary>
            public static string GetStackTrace(Exception ex) { return DalcLog.Format(ex); }
            /// <summary>
            /// Converts the value with Convert.ToString and then int.TryParse, returning 0 whenever
            /// parsing fails. For example, "42" gives 42 and " 7 " gives 7 because surrounding
            /// spaces are allowed. However, "4.5", "abc", "3000000000" (beyond the int range), null
            /// and DBNull.Value all give 0. A real 0 therefore can't be told apart from a failed
            /// parse.
            /// </summary>
            public static int ConvertToInt(object value) { int result; return int.TryParse(Convert.ToString(value), out result) ? result : 0; }
        }

        /// <summary>The kinds of taxpayer set-up the purchase register tells apart by ApplicationDatatype.</summary>
        private static class ApplicationType
        {
            /// <summary>
            /// Each kind is a DatabaseType constant, so Normal equals DatabaseType.MySql, Composite
            /// equals MsSql and Online equals Oracle in any comparison.
            /// </summary>
            public const GSTUtility.DatabaseType Normal = GSTUtility.DatabaseType.MySql;
            public const GSTUtility.DatabaseType Composite = GSTUtility.DatabaseType.MsSql;
            public const GSTUtility.DatabaseType Online = GSTUtility.DatabaseType.Oracle;
            /// <summary>
            /// The value is DatabaseType's underlying 0, given by a cast instead of by a member
            /// name. It equals whichever DatabaseType member has the value 0, if any.
            /// </summary>
            public const GSTUtility.DatabaseType TaxProfessional = (GSTUtility.DatabaseType)0;
        }
    }
}
