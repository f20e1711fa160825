/*
 * Fetches a report DataSet for one assessee, premise and financial year. It creates a fresh
 * parameter dictionary from GSTHelpler, sets a filter through BuildSqlQuery.SetQuery and gets the
 * result from DataRequest.GetDataSet. Thrown errors are logged, not rethrown.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using GSTInterface;
using BrasatiaException;
using GSTUtility;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    public partial class GST_ExpensiveWiseReport_DALC : ReportProcedureDALC
    {
        Dictionary<string, string> param;

        public GST_ExpensiveWiseReport_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dsAssessee = gsttable.EmptyDataSet();
            param = GSTHelpler.GetIParam();

            try
            {
                BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("AssesseeId=", AssesseeId, "PremiseId=", PremiseId,"Fyear=",Fyear));

                BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("AssesseeId=", AssesseeId, "PremiseId=", PremiseId, "Fyear=", Fyear));
                // Errors reported through webexception come back to the caller by reference; only
                // thrown exceptions reach the catch block below.
                dsAssessee = DataRequest.GetDataSet(this, param, ref webexception);
                
                LogHelper.WriteInfo(BrasatiaError, "GetCurrentMonthData");


            }
            catch (Exception ex)
            {
                // Logs the method label, then the full exception text, and returns whatever
                // dsAssessee holds: the initial empty set unless GetDataSet had already returned.
                LogHelper.WriteInfo(BrasatiaError, "GetCurrentMonthData");
                LogHelper.WriteError(BrasatiaError, ex.ToString());
            }
            return dsAssessee;
        }
    }
}
