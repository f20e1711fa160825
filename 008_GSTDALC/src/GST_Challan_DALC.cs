/*
 * Reads and deletes challan records and the deposit-center account rows they refer to. Every read
 * method follows one pattern. It resets a query dictionary, adds one or more SELECT statements
 * keyed by the table name the caller will look up, hands the dictionary to the inherited GetData,
 * and writes a success or failure line to the server log. Ids and years are concatenated straight
 * into the SQL text in their ToString form. Each method catches its own exceptions and returns the
 * result it held at that point: an empty DataSet, or false for the delete.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.Linq;
using GSTUtil;
using GSTDALC;
using WebtelException;
using System.Reflection;
using Log;
using GSTServerUtil;
using GSTUtility;
namespace GSTDALC
{
    public partial class GST_Challan_DALC : LoggedStepDALC
    {
        /// <summary>
        /// Shared by most read methods and replaced with a new dictionary at the start of each,
        /// because Dictionary.Add throws on a key that a previous call already added.
        /// </summary>
        private Dictionary<string, string> LstQuery;
        /// <summary>
        /// Used only by GetDataGST_ChallanTaxPaidById, which also rebuilds it on every call.
        /// </summary>
        private Dictionary<string, string> LstTaxPaidQuery;

        #region "Constructor"
        public GST_Challan_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }
        #endregion

        /// <summary>
        /// Deletes one GST_Challan row by Id through the inherited Delete and reports whether it
        /// succeeded.
        /// </summary>
        public bool DeleteChallan(string Id, ref WebtelException.WebtelException webexception)
        {
            bool bResult = false;
            try
            {
                // Id is parsed with Convert.ToInt64, so "42" gives the condition "Id=42". Text
                // that is not a whole number throws FormatException, which the catch turns into a
                // false result. A null string converts to 0.
                bResult = base.Delete("GST_Challan", "Id=" + Convert.ToInt64(Id) + "", ref webexception);
                // A success line is logged only when Delete reports true; a false return from
                // Delete is passed back with no log entry.
                if(bResult == true)
                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(System.Reflection.MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Sucess.ToString(), LogUtil.MessageType.Sucess.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
            }
            catch (Exception ex)
            {
                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(System.Reflection.MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Failure.ToString(), LogUtil.MessageType.Failure.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
                GSTErrorLog.WriteErrorLog(WebtelError, ex);
                // Resetting here means the method returns false even when the exception came after
                // Delete had already returned true, for example from the logging call.
                bResult = false;
            }
            return bResult;
        }

        /// <summary>
        /// Returns the challans of one assessee, premise, financial year and month in table
        /// "gst_challan", with their tax-paid lines in table "gst_challantaxpaid".
        /// </summary>
        public DataSet GetChallanlist(double AsseseeId, double Premiseid, int Fyear, int Monthid, ref WebtelException.WebtelException webexception)
        {
            // Left empty if GetData throws, so by the DataSet alone a caller cannot tell a failed
            // query from a period with no challans.
            DataSet ds = new DataSet();

            LstQuery = new Dictionary<string, string>();

            try
            {

                // The doubles are concatenated with default formatting. AsseseeId 12, Premiseid 3,
                // Fyear 7 and Monthid 4 give "where AsseseeId=12 and PremiseId=3 and Fyear=7 and
                // MonthId=4".
                LstQuery.Add("gst_challan", "Select * from GST_Challan where AsseseeId=" + AsseseeId + " and PremiseId=" + Premiseid + " and Fyear=" + Fyear + " and MonthId=" + Monthid);


                // The subquery repeats the filter of the statement above, so this table holds
                // lines only for the challans in the first table. A change to one filter has to be
                // made in both to keep them in step.
                LstQuery.Add("gst_challantaxpaid", "Select * from gst_challantaxpaid where challanId in (Select Id from GST_Challan where AsseseeId=" + AsseseeId + " and PremiseId=" + Premiseid + " and Fyear=" + Fyear + " and MonthId=" + Monthid + ")");

                // Both statements go to GetData in one dictionary, and each key names its own
                // table in the returned DataSet.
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
        /// Same as GetChallanlist but covers every month of the financial year, because both
        /// statements leave out the MonthId condition.
        /// </summary>
        public DataSet GetChallanlist1(double AsseseeId, double Premiseid, int Fyear, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();

            LstQuery = new Dictionary<string, string>();

            try
            {

                LstQuery.Add("gst_challan", "Select * from GST_Challan where AsseseeId=" + AsseseeId + " and PremiseId=" + Premiseid + " and Fyear=" + Fyear);


                // This subquery mirrors the year-level filter above, which ties the tax-paid lines
                // to exactly those challans.
                LstQuery.Add("gst_challantaxpaid", "Select * from gst_challantaxpaid where challanId in (Select Id from GST_Challan where AsseseeId=" + AsseseeId + " and PremiseId=" + Premiseid + " and Fyear=" + Fyear + ")");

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
        /// Loads one challan by its Id together with its tax-paid lines, in tables keyed
        /// "GST_Challan" and "gst_challantaxpaid".
        /// </summary>
        public DataSet GetChallanData(long ChallanId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();

            LstQuery = new Dictionary<string, string>();

            try
            {
                LstQuery.Add("GST_Challan", "Select * from GST_Challan where Id=" + ChallanId + "");
                // Matches on challanid, the same column the list methods use to tie tax-paid lines
                // to GST_Challan.Id.
                LstQuery.Add("gst_challantaxpaid", "Select * from gst_challantaxpaid where challanid=" + ChallanId + "");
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
        /// Returns every MST_MoneyDepositCenterAccounts row with Delflag=0, under the table name
        /// "MST_MoneyDepositCenterAccounts". No assessee or premise filter applies.
        /// </summary>
        public DataSet GetDataGST_ChallanList(ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();

            LstQuery = new Dictionary<string, string>();

            try
            {
                LstQuery.Add("MST_MoneyDepositCenterAccounts", "select * from MST_MoneyDepositCenterAccounts where Delflag=0");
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
        /// Reads a single MST_MoneyDepositCenterAccounts row by id, under the same table key as
        /// GetDataGST_ChallanList, so callers read either result the same way.
        /// </summary>
        public DataSet GetDataGST_ChallanTaxPaidById(double prmId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();

            LstTaxPaidQuery = new Dictionary<string, string>();

            try
            {
                // double.ToString uses the current culture; a whole number such as 9 gives "id=9".
                // An id that matches nothing gives an empty table, not null.
                LstTaxPaidQuery.Add("MST_MoneyDepositCenterAccounts", "select * from MST_MoneyDepositCenterAccounts where id=" + prmId.ToString() + "");
                ds = GetData(LstTaxPaidQuery, ref webexception);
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
        /// Returns at most one GST_Challan row: the one with the highest Id for the given assessee
        /// and premise.
        /// </summary>
        public DataSet GetDataGST_LastChallanDetail(double AsseseeId, double Premiseid, int Fyear, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();

            LstQuery = new Dictionary<string, string>();

            try
            {
                // The rows come from GST_Challan but are stored under the key
                // "MST_MoneyDepositCenterAccounts", so callers must read that table name to find
                // the challan.
                LstQuery.Add("MST_MoneyDepositCenterAccounts", "Select * from GST_Challan where AsseseeId=" + AsseseeId + " and PremiseId=" + Premiseid + "  ORDER By Id desc Limit 1");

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
