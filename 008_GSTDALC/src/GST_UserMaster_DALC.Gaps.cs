using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_UserMaster_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_UserMaster_DALC
    {
        /// <summary>The table its selections read (the one its updates name).</summary>
        protected internal override string TableName { get { return "GST_TBUserMaster"; } }

        private Dictionary<string, string> InitParametersCollection()
        {
            return new Dictionary<string, string>();
        }

        private static class CONSTANT_DALC
        {
            public const string CONST_COL_SELECTIONCONDITION = "CONST_COL_SELECTIONCONDITION";
            public const string CONST_COL_SELECTION_FIELD = "CONST_COL_SELECTION_FIELD";
        }

        private static class GEException_DALC
        {
            /// <summary>Clears the error state the object carries from an earlier call.</summary>
            public static void Discard_GLOBAL_WEBTEX1_object(WebtelException.WebtelException error)
            {
                if (error == null)
                    return;
                error.IsError = false;
                error.ErrorCode = null;
                error.ErrorMessage = null;
            }
        }
    }
}
