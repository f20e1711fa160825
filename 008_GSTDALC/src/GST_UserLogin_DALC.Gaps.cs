using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_UserLogin_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_UserLogin_DALC
    {
        /// <summary>The table its selections read (the user master, where the admin account is).</summary>
        protected internal override string TableName { get { return "GST_TBUserMaster"; } }

        private Dictionary<string, string> InitParametersCollection()
        {
            return new Dictionary<string, string>();
        }

        private static class CONSTANT_DALC
        {
            public const string CONST_COL_SELECTIONCONDITION = "CONST_COL_SELECTIONCONDITION";
        }

        private static class CUSTOMEXCEPTION
        {
            public const GSTUtility.CUSTOMEXCEPTION EXCEPTION_OCCURE = GSTUtility.CUSTOMEXCEPTION.EXCEPTION_OCCURE;
            public const GSTUtility.CUSTOMEXCEPTION NORMALEXCEPTION = GSTUtility.CUSTOMEXCEPTION.NORMALEXCEPTION;
        }
    }
}
