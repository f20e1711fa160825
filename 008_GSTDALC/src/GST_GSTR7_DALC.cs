/*
 * Reads two DataSets for one month of an assessee, premise and financial year: the month's data
 * and a section-wise summary. Each method refreshes the shared param field, passes an id, year and
 * month filter to BuildSqlQuery.SetQuery and runs DataRequest.GetDataSet with this instance. It
 * then logs either completion or, on a thrown exception, the exception text. The two methods
 * differ in filter spelling and log label.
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
    public partial class GST_GSTR7_DALC : ReportProcedureDALC
    {
        /// <summary>
        /// Holds the parameter dictionary of whichever method ran last.
        /// </summary>
        Dictionary<string, string> param;

        public GST_GSTR7_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        public DataSet GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = gsttable.EmptyDataSet();
            param = GSTHelpler.GetIParam();

            try
            {
                // Uses the lower-case names Assesseeid and monthid, while
                // GetSectionWiseSummaryData below uses AssesseeId and MonthId.
                BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("Assesseeid=", AssesseeId, "PremiseId=", PremiseId, "Fyear=", Fyear, "monthid=", MonthId));

                BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("Assesseeid=",AssesseeId, "PremiseId=", PremiseId, "Fyear=", Fyear, "monthid=", MonthId));
                ds = DataRequest.GetDataSet(this, param, ref webexception);

                 
                LogHelper.WriteInfo(BrasatiaError, "GetCurrentMonthData");

            }
            catch (Exception ex)
            {
                // Logs the label, then the full exception text from ex.ToString(), and falls
                // through to return ds.
                LogHelper.WriteInfo(BrasatiaError, "GetCurrentMonthData");
                LogHelper.WriteError(BrasatiaError, ex.ToString());
            }
            return ds;
        }

        /// <summary>
        /// Same flow as GetCurrentMonthData with its own log label; on failure it returns the
        /// initial empty DataSet.
        /// </summary>
        public DataSet GetSectionWiseSummaryData(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = gsttable.EmptyDataSet();
            param = GSTHelpler.GetIParam();

            try
            {
                BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("AssesseeId=", AssesseeId, "PremiseId=", PremiseId, "Fyear=", Fyear, "MonthId=", MonthId));

                BuildSqlQuery.SetQuery(param, SPName, StringHelper.Join("AssesseeId=", AssesseeId, "PremiseId=", PremiseId, "Fyear=", Fyear, "MonthId=", MonthId));
                ds = DataRequest.GetDataSet(this, param, ref webexception);

                LogHelper.WriteInfo(BrasatiaError, "GetSectionWiseSummaryData");

            }
            catch (Exception ex)
            {
                LogHelper.WriteInfo(BrasatiaError, "GetSectionWiseSummaryData");
                LogHelper.WriteError(BrasatiaError, ex.ToString());
            }
            return ds;
        }
    }
}
