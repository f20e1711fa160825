using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_6ISDAdjustment_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_6ISDAdjustment_DALC
    {
        private static class ConstantsFunctions
        {
            public const string TBL = "TBL";
        }

        /// <summary>The encoded table is not part of this source; this loader exists only so that its callers compile.</summary>
        private static class ConstantsValues
        {
            public static string V2959 { get { throw new NotSupportedException("The ISD adjustment SQL text is not part of this source."); } }
            public static string V3229 { get { throw new NotSupportedException("The ISD adjustment SQL text is not part of this source."); } }
            public static string V3231 { get { throw new NotSupportedException("The ISD adjustment SQL text is not part of this source."); } }
            public static string V3258 { get { throw new NotSupportedException("The ISD adjustment SQL text is not part of this source."); } }
            public static string V4004 { get { throw new NotSupportedException("The ISD adjustment SQL text is not part of this source."); } }
        }

        private static class CV
        {
            public const string CSSC = "CSSC";
            public const string CSEC = "CSEC";
        }

        private Runner idmxObjConnection { get { return new Runner(this); } }

        private sealed class Runner
        {
            private readonly BaseDALC dalc;
            public Runner(BaseDALC dalc) { this.dalc = dalc; }

            public DataSet GetDataSet<T>(CommandType type, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Select(dalc, queries, ref error);
            }
        }

        private static class Utility
        {
            public static string GetStackTrace(Exception ex) { return DalcLog.Format(ex); }
        }
    }
}
