/*
 * Builds four queries for one assessee, premise, financial year and month, and runs them together
 * through QueryRunner.GetDataSet. Each query is a template formatted with the same four ids and
 * added under its own key to a fresh key-to-query dictionary.
 */
using Microsoft.VisualBasic;
using System;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;
using GSTEntity;
using GSTUtility;
using System.Data.SqlClient;

namespace GSTDALC
{
    public partial class GST_SaleRegister_Rep_DALC : MasterQueryDALC
    {
        /// <summary>
        /// The SQL_VALUE_PARAM Object
        /// </summary>
        private Dictionary<string, string> SQL_VALUE_PARAM;

        public GST_SaleRegister_Rep_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        public DataSet GetInvoicelist(long AsseseeId, long Premiseid, int Fyear, int Monthid, 
            ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ws = EmptyDataSet.ReturnDataset();
            SQL_VALUE_PARAM = QueryDictionary.ReturnSQLVALUE_PARAM_TABLE();
            try
            {
                // In every template below, placeholders {0} to {3} are filled in the order
                // assessee, premise, year, month, so a template must expect that order.
                QueryRunner.AddValueQuery(SQL_VALUE_PARAM, String_Vals[262], String.Format(String_Vals[1481], AsseseeId, Premiseid, Fyear, Monthid));

                QueryRunner.AddValueQuery(SQL_VALUE_PARAM, String_Vals[282], String.Format(String_Vals[1133], AsseseeId, Premiseid, Fyear, Monthid));

                QueryRunner.AddValueQuery(SQL_VALUE_PARAM, String_Vals[287], String.Format(String_Vals[1482], AsseseeId, Premiseid, Fyear, Monthid));

                QueryRunner.AddValueQuery(SQL_VALUE_PARAM, String_Vals[681], String.Format(String_Vals[1134], AsseseeId, Premiseid, Fyear, Monthid));

                ws = QueryRunner.GetDataSet(this, SQL_VALUE_PARAM, ref webexception);

                _GSTApplicatationClass.GSTLOGGER.LogDebug(REFERENCE + String_Vals[231]);
            }
            catch (Exception ex)
            {
                // Any exception is logged and swallowed, and the caller gets the empty DataSet
                // created above rather than an exception.
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE + String_Vals[30]);
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE, ex);

            }
            return ws;
        }
    }
}
