/*
 * Reads the stored computation rows for one assessee, premise, financial year, month and dealer
 * type from mst_computation. The GetData overload builds one statement, passes it to the inherited
 * dictionary-based GetData and logs the outcome. An exception is logged, and the method returns an
 * empty DataSet.
 */
using System;
using System.Data;
using System.Collections.Generic;
using WebtelException;
using GSTUtility;
using System.Reflection;
using Log;
using GSTServerUtil;

namespace GSTDALC
{
    public partial class GST_ComputationListData_DALC : LoggedStepDALC
    {
        #region "Variables"
        /// <summary>
        /// Rebuilt at the start of each call, because Dictionary.Add rejects a key left from a
        /// previous call.
        /// </summary>
        private Dictionary<string, string> LstQuery;
        #endregion

        public GST_ComputationListData_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }
        /// <summary>
        /// Method to Get Data
        /// </summary>
        /// <param name="AssesseeId">Assessee ID</param>
        /// <param name="PremiseId">Premise ID</param>
        /// <param name="Fyear">Fiscal Year</param>
        /// <param name="MonthId">Month ID</param>
        /// <param name="webexception">Business layer logging</param>
        /// <returns>Returns Dataset</returns>
        public DataSet GetData(long AssesseeId, long PremiseId, int Fyear, int MonthId, DealerType _DealerType, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            // The enum is cast to its numeric value for the USERTYPE column, so the filter
            // compares the integer behind _DealerType.
            int _DType = (int)_DealerType;
            string pYrmon = GSTDate.GetYearMonth(Fyear, MonthId);
            LstQuery = new Dictionary<string, string>();
            try
            {
                LstQuery.Add("mst_computation", "SELECT * FROM mst_computation WHERE AssesseeId=" + AssesseeId + " AND PremiseId=" + PremiseId + " AND Fyear=" + Fyear + " AND MonthId=" + MonthId + " AND USERTYPE=" + _DType);

                // Binds to the inherited GetData that takes a dictionary, not to this overload,
                // because the argument types differ.
                ds = GetData(LstQuery, ref webexception);

                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(System.Reflection.MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Sucess.ToString(), LogUtil.MessageType.Sucess.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
            }
            catch (Exception ex)
            {
                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(System.Reflection.MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Failure.ToString(), LogUtil.MessageType.Failure.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
                GSTErrorLog.WriteErrorLog(WebtelError, ex);
            }
            return ds;
        }
    }
}
