using System;
using System.Data;
using System.Collections.Generic;
using System.Data.SqlClient;
using BrasatiaException;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    /// <summary>
    /// smaster Data Access Layer Implementation
    /// </summary>
    public partial class GST_smaster_DALC : MasterQueryDALC
    {

        /// <summary>
        /// The SQL_VALUE_PARAM Object
        /// </summary>
        private Dictionary<string, string> SQL_VALUE_PARAM;

        /// <summary>
        /// The Constructor
        /// </summary>
        /// <param name="obj_GSTApplicatationClass">The GSTApplicatationClass Object</param>
        public GST_smaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }


        /// <summary>
        /// Method for get smaster Details based on CD key and registration id
        /// </summary>
        /// <param name="CDKey_val">The CD key</param>
        /// <param name="RegID_val">The registration id</param>
        /// <param name="webexception">The Reference Of BrasatiaException</param>
        /// <returns>The smaster DataSet</returns>
        public DataSet GetData(String CDKey_val, String RegID_val, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet getdata_Set = EmptyDataSet.ReturnDataset();
            SQL_VALUE_PARAM = QueryDictionary.ReturnSQLVALUE_PARAM_TABLE();
            try
            {
                QueryRunner.AddValueQuery(SQL_VALUE_PARAM, String_Vals[2023], String.Format(String_Vals[2024], (TextCheck.CheckString(CDKey_val) ?? string.Empty).Replace("'", "''"), (TextCheck.CheckString(RegID_val) ?? string.Empty).Replace("'", "''"), String_Vals[40]));
                getdata_Set = QueryRunner.GetDataSet(this, SQL_VALUE_PARAM, ref webexception);
                _GSTApplicatationClass.GSTLOGGER.LogDebug(REFERENCE + String_Vals[231]);
            }
            catch (Exception ex1)
            {
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE + String_Vals[30]);
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE, ex1);

            }
            return getdata_Set;
        }


    }
}
