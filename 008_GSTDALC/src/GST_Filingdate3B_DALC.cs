/*
 * Reads DataSets for one assessee and premise, either for a whole financial year or for one month
 * of it. Both methods refresh the shared param field, pass the filter to BuildSqlQuery.SetQuery
 * and return the result of DataRequest.GetDataSet.
 */
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using GSTInterface;
using BrasatiaException;
using GSTUtility;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    public partial class GST_Filingdate3B_DALC : ReportProcedureDALC
    {
        Dictionary<string, string> param;

        public GST_Filingdate3B_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        public DataSet GetCurrentYearData(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = gsttable.EmptyDataSet();
            param = GSTHelpler.GetIParam();

            // There is no try block here, so any exception from SetQuery or GetDataSet goes
            // straight to the caller, and nothing is logged, unlike the other report classes.
            BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("  AssesseeId=", AssesseeId, "PremiseId=", PremiseId, "Fyear=", Fyear));
            ds = DataRequest.GetDataSet(this, param, ref webexception);

            return ds;
        }

        public DataSet GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = gsttable.EmptyDataSet();
            param = GSTHelpler.GetIParam();

            // Same as GetCurrentYearData, with MonthId added as a fourth filter pair.
            BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("  AssesseeId=", AssesseeId, "PremiseId=", PremiseId, "Fyear=", Fyear, "MonthId=", MonthId));
            ds = DataRequest.GetDataSet(this, param, ref webexception);

            return ds;
        }
    }
}
