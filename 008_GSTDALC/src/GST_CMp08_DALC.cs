/*
 * Fetches the newest CMP08 row for a premise and financial year. GetGST_CMP08 builds one named
 * query against gstrt_cmp08 and runs it through the inherited GetData. It then writes a success or
 * failure line through the shared server log utilities. The dictionary key becomes the name of the
 * table in the returned DataSet. Errors do not escape: they are logged, and whatever DataSet the
 * method holds is returned.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.Linq;
using GSTUtility;
using System.Reflection;
using GSTUtil;
using Log;
using WebtelException;
using GSTServerUtil;

namespace GSTDALC
{
    public partial class GST_CMp08_DALC : LoggedStepDALC
    {

        public GST_CMp08_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }
        /// <summary>
        /// Method to Get the data for Form- CMP08
        /// </summary>
        /// <param name="AssesseeId">AssesseeId</param>
        /// <param name="PremiseId">PremiseId</param>
        /// <param name="monthId">month Id</param>
        /// <param name="fyear">Financial year</param>
        /// <param name="webexception">Webexception</param>
        /// <returns>DataSet</returns>
        public DataSet GetGST_CMP08(double AssesseeId, double PremiseId, int monthId, int fyear, ref WebtelException.WebtelException webexception)
        {
            // Starts as an empty DataSet, so callers still get a non-null result when GetData
            // throws before ds is reassigned.
            DataSet ds = new DataSet();

            Dictionary<string, string> LstQuery = new Dictionary<string, string>();

            try
            {
                // The format placeholders {1} and {3} insert PremiseId and fyear. PremiseId 4 with
                // fyear 7 gives "PremiseId= 4 AND gstrt_cmp08.FYear= 7". The DESC sort on
                // CreatedDate with LIMIT 1 keeps only the most recently created row, so the table
                // holds zero or one row.
                LstQuery.Add("gstrt_cmp08", string.Format("SELECT PremiseId,FYear,MonthId,CreatedDate FROM gstrt_cmp08  WHERE gstrt_cmp08.PremiseId= {1} AND gstrt_cmp08.FYear= {3}  ORDER BY CreatedDate DESC LIMIT 1", AssesseeId, PremiseId, monthId, fyear));

                ds = GetData(LstQuery, ref webexception);

                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(MethodInfo.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Sucess.ToString(), LogUtil.MessageType.Sucess.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
            }
            catch (Exception ex)
            {
                // Any exception from the query or the success log lands here: a failure line is
                // logged, then the exception goes to the error log, and ds is still returned.
                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(MethodInfo.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Failure.ToString(), LogUtil.MessageType.Failure.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
                GSTErrorLog.WriteErrorLog(WebtelError, ex);
            }
            return ds;
        }
    }
}
