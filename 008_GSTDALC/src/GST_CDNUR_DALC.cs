/*
 * Fetches one month's gst_cdnur rows for an assessee, premise and financial year. It builds a full
 * query string, hands it to the shared select helper, and returns an empty DataSet if an exception
 * is thrown.
 */
using System;
using System.Data;
using GSTUtility;
using System.Collections.Generic;
using BrasatiaException;

namespace GSTDALC
{
	public partial class GST_CDNUR_DALC : BaseDALC
    {
        //This line is common to all these classes..
        private Dictionary<string, string> clsparameters;

        public GST_CDNUR_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        /// <summary>
        /// All four values are concatenated into the WHERE clause as literals. DISTINCT * collapses
        /// rows that match in every column, so exact duplicates come back once.
        /// </summary>
        public DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            clsparameters = new Dictionary<string, string>();
            try
            {
                clsparameters.Add("@StrQry", " Select distinct * from gst_cdnur where AssesseeId = " + AssesseeId + " AND PremisesId =" + PremiseId + " AND FinancialYear =" + Fyear + " and MonthId = " + MonthId);
                ds = obj_GSTApplicatationClass.obj_Select_Method.Select(this, clsparameters, ref webexception);
                obj_GstBrasatiaExceptionHandler.HandleInfo(BrasatiaError, GetType() + ":Ending ActionName(" + methodInfo.GetCurrentMethod() + ")");
            }
            catch (Exception objException)
            {
                obj_GstBrasatiaExceptionHandler.HandleInfo(BrasatiaError, GetType() + ":in ActionName(" + methodInfo.GetCurrentMethod() + ")");
                BrasatiaException.BrasatiaException.LogException(BrasatiaError, objException.ToString());
            }
            return ds;
        }

    }
}
