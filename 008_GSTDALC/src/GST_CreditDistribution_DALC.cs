/*
 * Handles credit distribution records. It reads header and detail rows for an assessee and
 * premise, deletes the detail and reversal rows under a master id, and tests whether a ledger
 * master id appears in distribution details. Reads go through the inherited GetData with named
 * queries, and deletes through UpdateData with a list of statements. Each method catches and logs
 * its own exceptions instead of throwing.
 */
using System;
using System.Data;
using Log;
using WebtelException;
using GSTUtility;
using System.Collections.Generic;
using System.Reflection;
using GSTServerUtil;

namespace GSTDALC
{
    /// <summary>
    /// Creadit Distribution Data
    /// </summary>
    public partial class GST_CreditDistribution_DALC : LoggedStepDALC
    {
        /// <summary>
        /// Reassigned at the start of GetGetCreditDistributionData.
        /// DeleteCreditDistributionChildData declares a local list with the same name, which hides
        /// this field inside that method.
        /// </summary>
        private Dictionary<string, string> LstQuery;

        public GST_CreditDistribution_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }
        /// <summary>
        /// to Get Credit Distribution Data
        /// </summary>
        /// <param name="CrDistributionMasterId">CrDistributionMaster ID</param>
        /// <param name="AssesseeId">Assessee ID</param>
        /// <param name="PremiseId">Premise ID</param>
        /// <param name="webexception">Web exception</param>
        /// <returns>Dataset</returns>

        public DataSet GetGetCreditDistributionData( double CrDistributionMasterId, double AssesseeId, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            LstQuery = new Dictionary<string, string>();

            try
         {
                // The header and detail queries share the same AsseseeId and PremiseId filter and
                // come back as tables RTO_CrDistribution and RTO_CrDistributionDetails.
                LstQuery.Add("RTO_CrDistribution", "SELECT * FROM RTO_CrDistribution WHERE  AsseseeId=" + AssesseeId + " AND  PremiseId=" + PremiseId + "");

                LstQuery.Add("RTO_CrDistributionDetails", "SELECT * FROM RTO_CrDistributionDetails WHERE  AsseseeId=" + AssesseeId + " AND  PremiseId=" + PremiseId + "");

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


        /// <summary>
        /// Delete Child Data IF Delete Master data
        /// </summary>
        /// <param name="CrDistributionMasterId">CrDistributionMaster ID</param>
        /// <param name="webexception">Web exception</param>
        /// <returns>Dataset</returns>
        public DataSet DeleteCreditDistributionChildData(double CrDistributionMasterId, ref WebtelException.WebtelException webexception)
        {
            // Returned as created, with no tables, whatever the deletes do. Failures show up only
            // in the error log.
            DataSet ds = new DataSet();
            List<string> LstQuery = new List<string>();
            try
            {
                // Both child tables are cleared for the master id in one UpdateData call, detail
                // rows first, then reversal rows.
                LstQuery.Add("DELETE FROM RTO_CrDistributionDetails WHERE MasterId =" + CrDistributionMasterId);
                LstQuery.Add("DELETE FROM RTO_CrDistributionRev WHERE MasterId =" + CrDistributionMasterId);
                bool r = UpdateData(LstQuery, ref webexception);
            }
            catch (Exception ex)
            {
                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(System.Reflection.MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Failure.ToString(), LogUtil.MessageType.Failure.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
                GSTErrorLog.WriteErrorLog(WebtelError, ex);
            }
            return ds;
        }

        /// <summary>
        /// To Check whether master is USED OR NOT IN Credit Distribution FLOW
        /// </summary>
        /// <param name="MasterId">MasterId</param>
        /// <param name="webexception">webexception</param>
        /// <returns>true or false</returns>
        public bool IsISDMasterUsed(long MasterId, ref WebtelException.WebtelException webexception)
        {
            bool bResult = false;

            DataSet dsTemp = new DataSet();

            Dictionary<string, string> query_list = new Dictionary<string, string>();


            try
            {

                // When IsNeedBackLogDB is false, no query runs and the method returns false.
                if (ApplicationConstants.PublicConstants.IsNeedBackLogDB)
                {
                    // A master counts as used if it appears in any of the three ledger columns:
                    // Cgstledger, Sgstledger or Igstledger.
                    query_list.Add("RTO_CrDistributionDetails", "SELECT * FROM RTO_CrDistributionDetails WHERE Cgstledger=" + MasterId + " OR Sgstledger=" + MasterId + " OR Igstledger=" + MasterId + "");

                    dsTemp = GetData(query_list, ref webexception);

                    // Matching rows count only when GeneralUtils.IsRecordExists returns true for
                    // the ActiveLedgerMessages text. Otherwise bResult stays false even when rows
                    // are found.
                    if (GeneralUtils.IsRecordExists(PublicConstants.ActiveLedgerMessages.ToString()))
                    {
                        if (dsTemp != null)
                        {
                            if (dsTemp.Tables["RTO_CrDistributionDetails"] != null)
                            {
                                if (dsTemp.Tables["RTO_CrDistributionDetails"].Rows.Count > 0)
                                {
                                    bResult = true;
                                }
                            }
                        }
                    }

                    
                }
                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(System.Reflection.MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Sucess.ToString(), LogUtil.MessageType.Sucess.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
            }
            catch (Exception ex)
            {
                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(System.Reflection.MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Failure.ToString(), LogUtil.MessageType.Failure.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
                GSTErrorLog.WriteErrorLog(WebtelError, ex);
            }
            return bResult;
        }
    }
}
