/*
 * Reads and maintains assessee records in GST_CompanyMaster and reports where an assessee is
 * referenced. Lookups build named SELECT statements, run them through the inherited GetData, and
 * turn the result into a flag, a single DataTable or a whole DataSet. The update path instead
 * builds a list of UPDATE statements for UpdateData. The application object from the constructor
 * is kept as a field: GetPremiseData closes its connection, and UpdateDelFlag passes it to the
 * base count query. Only the PAN text goes through EscapeSqlLiteral; numeric ids are concatenated
 * directly. Every method catches and logs its own exceptions and returns its default result.
 */
using System;
using System.Data;
using System.Linq;
using GSTUtil;
using System.Collections.Generic;
using GSTUtility;
using WebtelException;
using System.Reflection;
using Log;
using GSTServerUtil;

namespace GSTDALC
{
    /// <summary>
    /// Class for CompanyMaster DALC
    /// </summary>
    [Serializable]
    public partial class GST_CompanyMaster_DALC : LoggedStepDALC
    {
        /// <summary>
        /// Recreated by each query method before use, because Dictionary.Add throws on a key left
        /// from an earlier call.
        /// </summary>
        private Dictionary<string, string> LstQuery;
        /// <summary>
        /// Needed by GetPremiseData to close the connection and by UpdateDelFlag for
        /// GetDataCountInProAssesee.
        /// </summary>
        private GSTApplicatationClass obj_GSTApplicatationClass;

        public GST_CompanyMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
            this.obj_GSTApplicatationClass = obj_GSTApplicatationClass;
        }

        /// <summary>
        /// Prepares text for a single-quoted SQL literal. Null becomes empty, each backslash is
        /// doubled, then each single quote is doubled, so AB'C\D becomes AB''C\\D.
        /// </summary>
        private static string EscapeSqlLiteral(string value)
        {
            return (value ?? "").Replace("\\", "\\\\").Replace("'", "''");
        }


        /// <summary>
        /// [13-03-2017]To Check PAN is Exists or Not 
        /// </summary>
        /// <param name="PanNo">PanNo = it's PAN number of company</param>
        /// <param name="webexception">Business layer logging</param>
        /// <returns>It's Result depend upon PAN existsing condition</returns>
        public bool IsPanExist(string PanNo, ref WebtelException.WebtelException webexception)
        {
            bool bResult = false;

            DataSet ds = new DataSet();
            LstQuery = new Dictionary<string, string>();

            try
            {
                // A null PanNo becomes an empty literal, so the condition reads PanNo='' instead
                // of failing.
                LstQuery.Add("GST_CompanyMaster", "SELECT * FROM GST_CompanyMaster where PanNo='" + EscapeSqlLiteral(PanNo) + "'");

                ds = GetData(LstQuery, ref webexception);

                // The nested checks leave bResult false for a null DataSet, a missing table or
                // zero rows. One matching row is enough for true, and extra duplicate rows change
                // nothing.
                if (ds != null)
                    if (ds.Tables["GST_CompanyMaster"] != null)
                        if (ds.Tables["GST_CompanyMaster"].Rows.Count > 0)
                        {
                            bResult = true;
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


        /// <summary>
        /// [13-03-2017]To Check PAN is Exists or Not 
        /// </summary>
        /// <param name="PanNo">PanNo = it's PAN number of company</param>
        /// <param name="webexception">Business layer logging</param>
        /// <returns>It's Result depend upon PAN existsing condition</returns>
        public bool IsPanExistBackup(string PanNo, ref int asseesseeid, ref WebtelException.WebtelException webexception)
        {
            bool bResult = false;

            DataSet ds = new DataSet();
            LstQuery = new Dictionary<string, string>();

            try
            {
                // Same escaped PAN lookup as IsPanExist; the difference is what happens with the
                // first match.
                LstQuery.Add("GST_CompanyMaster", "SELECT * FROM GST_CompanyMaster where PanNo='" + EscapeSqlLiteral(PanNo) + "'");

                ds = GetData(LstQuery, ref webexception);

                if (ds != null)
                    if (ds.Tables["GST_CompanyMaster"] != null)
                        if (ds.Tables["GST_CompanyMaster"].Rows.Count > 0)
                        {
                            // bResult is set before the conversion below. If converting Id throws,
                            // the catch still lets the method return true, with asseesseeid left
                            // as passed in.
                            bResult = true;
                            // Only the first row is read, and the query sets no order, so with
                            // duplicate PANs the database decides which row is used. The ref value
                            // is that row's Id minus 500000: Id 500012 yields 12. It stays as
                            // passed in when no row matches.
                            asseesseeid = Convert.ToInt32(ds.Tables["GST_CompanyMaster"].Rows[0]["Id"].ToString()) - 500000;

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


        /// <summary>
        /// [13-03-2017]To Get All Assessee list from GST_CompanyMaster.
        /// </summary>         
        /// <param name="webexception">Business layer logging</param>
        /// <returns>All listed assessee from GST_CompanyMaster</returns>
        public DataTable GetAssesseeList(ref WebtelException.WebtelException webexception)
        {
            // Stays null unless the table comes back, so callers must check for null rather than
            // for an empty table.
            DataTable dtReturn = null;

            DataSet ds = new DataSet();
            LstQuery = new Dictionary<string, string>();

            try
            {
                // No DelFlag condition is applied, so rows with any DelFlag value are returned.
                LstQuery.Add("GST_CompanyMaster", "SELECT * FROM GST_CompanyMaster");

                ds = GetData(LstQuery, ref webexception);

                if (ds != null)
                    if (ds.Tables["GST_CompanyMaster"] != null)
                    {
                        // The table stays attached to ds. A caller that adds it to another DataSet
                        // must remove it first, because a DataTable can belong to only one
                        // DataSet.
                        dtReturn = ds.Tables["GST_CompanyMaster"];
                    }


                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(System.Reflection.MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Sucess.ToString(), LogUtil.MessageType.Sucess.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
            }
            catch (Exception ex)
            {
                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(System.Reflection.MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Failure.ToString(), LogUtil.MessageType.Failure.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
                GSTErrorLog.WriteErrorLog(WebtelError, ex);
            }
            // Also null after an exception, so null covers both a failed query and a missing
            // table.
            return dtReturn;
        }

        /// <summary>
        /// [13-03-2017]To Get Assessee By ID.
        /// </summary>
        /// <param name="AssesseeId">Assessee Id</param>
        /// <param name="webexception">Business layer logging</param>
        /// <returns>Assessee Details</returns>
        public DataTable GetAssesseeList(double AssesseeId, ref WebtelException.WebtelException webexception)
        {
            DataTable dtReturn = null;

            DataSet ds = new DataSet();
            LstQuery = new Dictionary<string, string>();

            try
            {
                // AssesseeId is a double, so 15 renders as ID=15. An unknown id gives an empty
                // table, not null.
                LstQuery.Add("GST_CompanyMaster", "SELECT * FROM GST_CompanyMaster WHERE ID=" + AssesseeId + "");

                ds = GetData(LstQuery, ref webexception);

                if (ds != null)
                    if (ds.Tables["GST_CompanyMaster"] != null)
                    {
                        dtReturn = ds.Tables["GST_CompanyMaster"];
                    }

                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(System.Reflection.MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Sucess.ToString(), LogUtil.MessageType.Sucess.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
            }
            catch (Exception ex)
            {
                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(System.Reflection.MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Failure.ToString(), LogUtil.MessageType.Failure.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
                GSTErrorLog.WriteErrorLog(WebtelError, ex);
            }
            return dtReturn;
        }

        /// <summary>
        /// Picks rows by user role: an Admin sees every company, and any other user type sees only
        /// the company whose ID equals userID.
        /// </summary>
        public DataTable GetAssesseeList(long userID, int userType, ref WebtelException.WebtelException webexception)
        {
            DataTable dtReturn = null;

            DataSet ds = new DataSet();
            LstQuery = new Dictionary<string, string>();
            try
            {
                // Every value other than UserTypeENum.Admin takes the dealer branch, including
                // values no enum member defines.
                if (userType == (int)UserTypeENum.Admin) //Admin
                {
                    LstQuery.Add("GST_CompanyMaster", "SELECT * FROM GST_CompanyMaster");
                }
                else //Dealer
                {
                    // The user's id is used directly as the company ID here.
                    LstQuery.Add("GST_CompanyMaster", "SELECT * FROM GST_CompanyMaster WHERE ID="+userID+"" );
                }

                ds = GetData(LstQuery, ref webexception);


                if (ds != null)
                    if (ds.Tables["GST_CompanyMaster"] != null)
                    {
                        dtReturn = ds.Tables["GST_CompanyMaster"];
                    }

                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(System.Reflection.MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Sucess.ToString(), LogUtil.MessageType.Sucess.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
            }
            catch (Exception ex)
            {
                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(System.Reflection.MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Failure.ToString(), LogUtil.MessageType.Failure.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
                GSTErrorLog.WriteErrorLog(WebtelError, ex);
            }
            return dtReturn;
        }

        /// <summary>
        /// [13-03-2017]To Get Premises Data By ID. 
        /// </summary>
        /// <param name="AsseesseID">Assessee Id</param>
        /// <param name="PremiseID">Premise Id</param>
        /// <param name="webexception">Business layer logging</param>
        /// <returns>Premises Data Of Particular Id</returns>
        public DataSet GetPremiseData(double AsseesseID, double PremiseID, ref WebtelException.WebtelException webexception)
        {
            // After a successful GetData this holds four tables, keyed GST_CompanyMaster,
            // mst_assetillsch, mst_termprd and GST_ReturnFrequncy. It stays an empty DataSet if
            // GetData throws.
            DataSet dtReturn = new DataSet();

            LstQuery = new Dictionary<string, string>();
            try
            {
                LstQuery.Add("GST_CompanyMaster", "SELECT * FROM GST_CompanyMaster WHERE ID=" + AsseesseID + ";");
                // The premise row read from mst_premises is stored under the key mst_assetillsch,
                // so callers find it under that name, not under mst_premises.
                LstQuery.Add("mst_assetillsch", "SELECT * FROM mst_premises WHERE Id=" + PremiseID + ";");
                // Joins mst_termprd to mst_assetillsch through AssetSchColId, then to mst_premises
                // through PremisesId, and also checks P.AssesseeId. A premise belonging to a
                // different assessee yields no rows here, even when the other tables return data.
                LstQuery.Add("mst_termprd", "SELECT M.* FROM mst_termprd M JOIN mst_assetillsch S ON M.AssetSchColId=S.Id JOIN mst_premises P ON P.Id=S.PremisesId  WHERE P.Id=" + PremiseID + " AND P.AssesseeId=" + AsseesseID + ";");
                // Filtered by premise only, with no assessee condition.
                LstQuery.Add("GST_ReturnFrequncy", "SELECT * FROM GST_ReturnFrequncy WHERE PremiseId=" + PremiseID + ";");

                dtReturn = GetData(LstQuery, ref webexception);

                // Closes the shared connection right after the reads. This line is skipped when
                // GetData throws, so the close happens only on the success path.
                obj_GSTApplicatationClass.CloseConnection();

                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(System.Reflection.MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Sucess.ToString(), LogUtil.MessageType.Sucess.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
            }
            catch (Exception ex)
            {
                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(System.Reflection.MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Failure.ToString(), LogUtil.MessageType.Failure.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
                GSTErrorLog.WriteErrorLog(WebtelError, ex);
            }
            return dtReturn;
        }

        /// <summary>
        /// [29-06-2017]To Update common flag for assessee
        /// </summary>
        /// <param name="AssesseeId">AssesseeId</param>
        /// <returns>true or false</returns>
        public bool UpdateDelFlag(long AssesseeId, int DelFlag, ref WebtelException.WebtelException webexception)
        {
            bool bResult = false;

            List<string> query = new List<string>();

            try
            {
                // DelFlag is written exactly as given, with no check on its value. DelFlag 1 with
                // AssesseeId 20 gives "UPDATE GST_CompanyMaster SET DelFlag=1 WHERE ID=20".
                query.Add("UPDATE GST_CompanyMaster SET DelFlag=" + DelFlag + " WHERE ID=" + AssesseeId);

                // The matching gstro_proassesseemaster update is added only when the base count
                // query finds rows for this assessee, so the list holds one or two statements.
                if (base.GetDataCountInProAssesee(obj_GSTApplicatationClass, AssesseeId, ref webexception) > 0)
                {
                    query.Add("UPDATE gstro_proassesseemaster SET  DelFlag=" + DelFlag + " WHERE AsseseeId=" + AssesseeId);
                }

                // The statements go to UpdateData in one call, in the order they were added, and
                // the method returns whatever UpdateData reports.
                bResult = base.UpdateData(query, ref webexception);

                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(System.Reflection.MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Sucess.ToString(), LogUtil.MessageType.Sucess.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
            }
            catch (Exception ex)
            {
                GstServerLogUtility.WriteTextToLogFile(WebtelError, GstServerLogUtility.Last<string>(System.Reflection.MethodInfo.GetCurrentMethod().DeclaringType.ToString(), ".") + GstServerLogUtility.LastWord(System.Reflection.MethodInfo.GetCurrentMethod().ToString()) + "-" + GstServerLogUtility.firstWord(GstServerLogUtility.uptoFist(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.ToString())), LogUtil.Message.Method_Failure.ToString(), LogUtil.MessageType.Failure.ToString(), LogUtil.MessageStage.All.ToString(), LogUtil.MessageLayer.DALC.ToString());
                GSTErrorLog.WriteErrorLog(WebtelError, ex);
            }
            return bResult;
        }


        /// <summary>
        /// [29-06-2017]To Check Assessee is USED or NOT IN ALL ASSESSEE USED TABLE.
        /// </summary>
        /// <param name="AssesseeId">It's Assessee Id</param>
        /// <param name="webexception">Business layer logging</param>
        /// <returns>true or false</returns>
        public bool IsAssesseeUsed(long AssesseeId, ref WebtelException.WebtelException webexception, ref string res)
        {
            bool bResult = false;

            DataSet dsTemp = new DataSet();

            Dictionary<string, string> query_list = new Dictionary<string, string>();


            try
            {

                // The statement set depends on AppDatabasetype. If the type matches neither
                // paramRDBMS nor paramNOSQL, the dictionary reaches GetData empty.
                if (AppDatabasetype == GSTConstants.paramRDBMS)
                {
                    // Each statement is keyed by its table name, so the checks below can read
                    // dsTemp.Tables by that name.
                    query_list.Add("rto_input", "SELECT * FROM rto_input WHERE assesseeid=" + AssesseeId + ""); ;
                    query_list.Add("gstrt_comm", "SELECT * FROM gstrt_comm WHERE assesseeid=" + AssesseeId + ""); ;
                    query_list.Add("gstro_difftax", "SELECT * FROM gstro_difftax WHERE AssesseeId=" + AssesseeId + ""); ;
                }
                else if (AppDatabasetype == GSTConstants.paramNOSQL)
                {
                    query_list.Add("rto_input", "SELECT * FROM rto_input WHERE assesseeid=" + AssesseeId + ""); ;
                    // The NOSQL branch differs only here: it stops after one gstrt_comm row, which
                    // is enough for the existence test below.
                    query_list.Add("gstrt_comm", "SELECT * FROM gstrt_comm WHERE assesseeid=" + AssesseeId + "" + " limit 1"); ;
                    query_list.Add("gstro_difftax", "SELECT * FROM gstro_difftax WHERE AssesseeId=" + AssesseeId + ""); ;
                }


                dsTemp = GetData(query_list, ref webexception);

                if (dsTemp != null)
                {
                    // res is cleared only when a DataSet comes back. With a null DataSet or an
                    // exception, the caller's previous text is left in place.
                    res = "";

                    // Each block looks up its own table and sets bResult on any row. The three
                    // blocks run independently, so every area where the assessee appears gets
                    // named.
                    if (dsTemp.Tables.Count > GSTConstants.ZERO)
                    {
                        if (dsTemp.Tables["rto_input"] != null)
                        {
                            if (dsTemp.Tables["rto_input"].Rows.Count > GSTConstants.ZERO)
                            {
                                bResult = true;
                                res = "Input Tax Credit Return";
                            }
                        }
                    }

                    if (dsTemp.Tables.Count > GSTConstants.ZERO)
                    {
                        if (dsTemp.Tables["gstrt_comm"] != null)
                        {
                            if (dsTemp.Tables["gstrt_comm"].Rows.Count > GSTConstants.ZERO)
                            {
                                bResult = true;
                                // Labels are joined with commas, always in this order: Input Tax
                                // Credit Return, then Return Challan, then Difference TAX.
                                if (res == "")
                                    res = "Return Challan";
                                else
                                    res = res + ",Return Challan";
                            }
                        }
                    }

                    if (dsTemp.Tables.Count > GSTConstants.ZERO)
                    {
                        if (dsTemp.Tables["gstro_difftax"] != null)
                        {
                            if (dsTemp.Tables["gstro_difftax"].Rows.Count > GSTConstants.ZERO)
                            {
                                bResult = true;
                                if (res == "")
                                    res = "Difference TAX";
                                else
                                    res = res + ",Difference TAX";
                            }
                        }
                    }

                    // Rows in rto_input and gstro_difftax give "Assessee is already used in Input
                    // Tax Credit Return,Difference TAX action.". With no rows, res stays empty and
                    // bResult false.
                    if (res != "")
                        res = "Assessee is already used in " + res + " action.";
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
