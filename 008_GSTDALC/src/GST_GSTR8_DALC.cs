/*
 * Reads one month's DataSet for an assessee, premise and financial year through
 * BuildSqlQuery.SetQuery and DataRequest.GetDataSet, using a fresh parameter dictionary stored in
 * the param field. Thrown exceptions are logged with the method name, and the initial empty
 * DataSet is returned.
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
    public partial class GST_GSTR8_DALC : ReportProcedureDALC
    {
        Dictionary<string, string> param;

        public GST_GSTR8_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        public DataSet GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Kept as the result when anything in the try block throws before GetDataSet returns.
            DataSet ds = gsttable.EmptyDataSet();
            param = GSTHelpler.GetIParam();

            try
            {
                BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("AssesseeId=", AssesseeId, "PremiseId=", PremiseId, "Fyear=", Fyear, "MonthId=", MonthId));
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
