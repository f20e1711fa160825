using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_UserLockMaster_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_UserLockMaster_DALC
    {
        private Dictionary<string, string> InitParametersCollection()
        {
            return new Dictionary<string, string>();
        }

        private static class CONSTANT_DALC
        {
            public const string CONST_COL_SELECTIONCONDITION = "CONST_COL_SELECTIONCONDITION";
            public const string CONST_COL_SELECTION_FIELD = "CONST_COL_SELECTION_FIELD";
        }
    }
}
