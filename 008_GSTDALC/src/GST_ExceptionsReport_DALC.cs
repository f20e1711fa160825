/*
 * Fetches a report DataSet for one assessee, premise and financial year. GetCurrentMonthData puts
 * a fresh parameter dictionary in the shared param field and hands it, with SPName and a joined
 * filter, to BuildSqlQuery.SetQuery. It then asks DataRequest.GetDataSet to run the request, and
 * failures are logged rather than thrown.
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
    public partial class GST_ExceptionsReport_DALC : ReportProcedureDALC
    {
        Dictionary<string, string> param;

        public GST_ExceptionsReport_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            // Starts as gsttable's empty DataSet, so a caught exception returns this initial set
            // instead of a query result.
            DataSet dsAssessee = gsttable.EmptyDataSet();
            param = GSTHelpler.GetIParam();

            try
            {
                BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("AssesseeId=", AssesseeId, "PremiseId=", PremiseId,"Fyear=",Fyear));
                dsAssessee = DataRequest.GetDataSet(this, param, ref webexception);

                LogHelper.WriteInfo(BrasatiaError, "GetCurrentMonthData");


            }
            catch (Exception ex)
            {
                LogHelper.WriteInfo(BrasatiaError, "GetCurrentMonthData");
                LogHelper.WriteError(BrasatiaError, ex.ToString());
            }
            return dsAssessee;
        }

    }
}
