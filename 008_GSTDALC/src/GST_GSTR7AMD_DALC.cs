/*
 * Reads one month's DataSet for an assessee, premise and financial year. GetCurrentMonthData
 * refreshes the shared param field, passes an Assesseeid/PremiseId/Fyear/monthid filter to
 * BuildSqlQuery.SetQuery and runs DataRequest.GetDataSet. On a thrown exception it logs the method
 * name and error text and returns the initial empty DataSet.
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
    public partial class GST_GSTR7AMD_DALC : ReportProcedureDALC
    {
        Dictionary<string, string> param;

        public GST_GSTR7AMD_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }
        public DataSet GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Returned unchanged if the try block throws before GetDataSet assigns a result.
            DataSet ds = gsttable.EmptyDataSet();
            param = GSTHelpler.GetIParam();

            try
            {
                BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("Assesseeid=", AssesseeId, "PremiseId=", PremiseId, "Fyear=", Fyear, "monthid=", MonthId));                
                ds = DataRequest.GetDataSet(this, param, ref webexception);
                LogHelper.WriteInfo(BrasatiaError, "GetCurrentMonthData");

            }
            catch (Exception ex)
            {
                LogHelper.WriteInfo(BrasatiaError, "GetCurrentMonthData");
                LogHelper.WriteError(BrasatiaError, ex.ToString());
            }
            return ds;
        }
    }
}
