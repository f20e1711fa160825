using System;
using System.Collections.Generic;

namespace GSTDALC
{
    /// <summary>
    /// What gst_TransporterMaster_DALC calls on itself and on helpers no file of this part holds:
    /// the parameter collection and its key names and the quoting helper.
    /// </summary>
    public partial class gst_TransporterMaster_DALC
    {
        /// <summary>The table its selections read (the one its update names).</summary>
        protected internal override string TableName { get { return "GST_TBTransporterMaster"; } }

        private Dictionary<string, string> InitParametersCollection()
        {
            return new Dictionary<string, string>();
        }

        private static class CONSTANT_DALC
        {
            public const string CONST_COL_SELECTIONCONDITION = "CONST_COL_SELECTIONCONDITION";
            public const string CONST_COL_TABLE_ALIAS = "CONST_COL_TABLE_ALIAS";
            public const string CONST_COL_DISTINCT = "CONST_COL_DISTINCT";
            public const string CONST_VALUE_DISTINCT = "DISTINCT";
            public const string CONST_COL_SELECTION_FIELD = "CONST_COL_SELECTION_FIELD";
        }

        private static class ConvertToStr
        {
            /// <summary>The value as an SQL string literal: quotes doubled, wrapped in single quotes.</summary>
            public static string SingleQuote(string value)
            {
                return "'" + (value ?? string.Empty).Replace("'", "''") + "'";
            }
        }
    }
}
