/*
 * Reads and updates premise, mail and business-vertical records by building query text and passing
 * it to helpers inherited from BaseDALC. Most reads put one or more named entries into a string
 * dictionary, pass it to objSqlHelper.ExecuteDataset, and read the result tables back by the same
 * key names. Each value is a constant from Constants with a filter fragment appended to it. Writes
 * put complete statements into a list for ExecuteNonQuerySqlStrings. String arguments go through
 * EscapeSqlValue before they are quoted, while numeric arguments are formatted in directly. Helper
 * errors come back through the webexception out argument, and most methods log a thrown exception,
 * report it through OnException and return their starting value: a new DataSet, false or 0.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using WebtelException;
using GSTUtility;
using GSTEntity;

namespace GSTDALC
{
    public partial class GST_PremiseMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Kept so that CheckPremiseExist and CheckPremiseForAuditorVersion can pass it to
        /// Utilities.getOldVersion when they pick a database utility; the constructor also hands
        /// the same object to the base class.
        /// </summary>
        public GSTApplicatationClass obj_GSTApplicatationClass;
        public GST_PremiseMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
            this.obj_GSTApplicatationClass = obj_GSTApplicatationClass;
        }

        public DataSet GetDataGST_PremiseMasterList(ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            // The shared field gets a new dictionary on every call, so keys added by an earlier
            // call are not sent again, and the Add below cannot hit a duplicate key.
            sharedSqlParams = new Dictionary<string, string>();
            try
            {
                sharedSqlParams.Add("@queryType", Constants.GST_ST_PremiseMaster_select);

                // The helper's out argument replaces the caller's webexception on every call that
                // returns, whether or not it reports an error.
                ds = this.objSqlHelper.ExecuteDataset(this, sharedSqlParams, out webexception);
                // METHOD_END is logged only when the query returned without throwing.
                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                // After logging and OnException the method still returns ds, which is the empty
                // DataSet created above unless the query had already filled it.
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return ds;
        }



        /// <summary>
        /// Dictionary shared by GetDataGST_PremiseMasterList, GetPremiseDataByGSTIN,
        /// GetPremiseDataByBusVirticalCode and GetPremiseDataByGSTINForAPI; each of them assigns a
        /// fresh instance before adding its key.
        /// </summary>
        private Dictionary<string, string> sharedSqlParams;
        public DataSet GetDataGST_PremiseMasterById(double prmId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();

            premiseSqlParams = new Dictionary<string, string>();
            try
            {

                premiseSqlParams.Add("@queryType", string.Format("{0}@PremiseId={1}", Constants.GST_ST_PremiseMaster_select, prmId));

                ds = this.objSqlHelper.ExecuteDataset(this, premiseSqlParams, out webexception);
                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return ds;
        }
        /// <summary>
        /// Dictionary shared by GetDataGST_PremiseMasterById and PremiseExists, which reassign it
        /// at the start of each call.
        /// </summary>
        private Dictionary<string, string> premiseSqlParams;
        /// <summary>
        /// Returns true when the first result table has at least one row for the given GSTIN. A
        /// null DataSet leaves the result false. A DataSet with no tables makes Tables[0] throw,
        /// and the catch then logs the exception and returns false.
        /// </summary>
        public Boolean PremiseExists(string gstin, int assessessid, ref WebtelException.WebtelException webexception)
        {
            Boolean res = false;
            DataSet ds = new DataSet();

            premiseSqlParams = new Dictionary<string, string>();
            try
            {
                // The GSTIN is escaped and then wrapped in single quotes, so a value such as A'B
                // is sent as 'A''B' and its embedded quote stays part of the value.
                premiseSqlParams.Add("@queryType", string.Format("{0}@PremiseGstinNo='{1}'", Constants.GST_ST_PremiseMaster_select, EscapeSqlValue(gstin)));
                ds = this.objSqlHelper.ExecuteDataset(this, premiseSqlParams, out webexception);
                if (ds != null)
                {
                    if (Convert.ToInt32(ds.Tables[0].Rows.Count) > 0)
                    {
                        res = true;
                    }
                }

                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }



            return res;
        }

        public DataSet GetAllPremiseListWithAssesseeDetails(ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            Dictionary<string, string> sqlParams = new Dictionary<string, string>();
            try
            {
                sqlParams.Add("@CallType", Constants.GST_ST_Common_selectallpremise);

                ds = this.objSqlHelper.ExecuteDataset(this, sqlParams, out webexception);
                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return ds;
        }
        public DataSet GetMailPremiseListDetails(ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            Dictionary<string, string> sqlParams = new Dictionary<string, string>();
            try
            {
                sqlParams.Add("@CallType", Constants.GST_ST_PremiseMaster_select_maildata);

                ds = this.objSqlHelper.ExecuteDataset(this, sqlParams, out webexception);
                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return ds;
        }
        public DataSet GetMailPremiseByGSTINDetails(string GSTIN, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            Dictionary<string, string> sqlParams = new Dictionary<string, string>();
            try
            {
                sqlParams.Add("@CallType", string.Format("{0}@GSTIN='{1}'", Constants.GST_ST_PremiseMaster_select_maildatabygstin, EscapeSqlValue(GSTIN)));

                ds = this.objSqlHelper.ExecuteDataset(this, sqlParams, out webexception);
                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return ds;
        }

        public DataSet GetAllPremiseListWithAssesseeDetailsforViewreturn(long userID, int userType, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            Dictionary<string, string> sqlParams = new Dictionary<string, string>();
            try
            {
                if (ApplicationRegistration_DALC.ApplicationDatatype == GSTAPPConstants.GST_APPLICATION_TYPE_STANDALONE)
                {
                    if (userType == 3)
                    {
                        sqlParams.Add("@CallType", Constants.GST_ST_Common_selectdistinctpremise);
                    }
                    else
                    {
                        sqlParams.Add("@CallType", string.Format("{0}@AssId={1}", Constants.GST_ST_Common_selectdistinctpremiseforview, userID));
                    }
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == GSTAPPConstants.GST_APPLICATION_TYPE_WEBSERVICE)
                {
                    if (userType == 3)
                    {
                        sqlParams.Add("@CallType", Constants.GST_ST_Common_selectdistinctpremiseforview_auditor);
                    }
                    else
                    {
                        sqlParams.Add("@CallType", string.Format("{0}@AssId={1}", Constants.GST_ST_Common_selectdistinctpremiseforview, userID));
                    }
                }
                sqlParams.Add("@queryType", Constants.GST_ST_Common_selectallpremise_auditor);
                // Both keys go to the helper in one call, so the result tables are expected under
                // both names.
                ds = this.objSqlHelper.ExecuteDataset(this, sqlParams, out webexception);
                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return ds;
        }

        public DataSet GetAllPremiseList(double AssesseeId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            Dictionary<string, string> sqlParams = new Dictionary<string, string>();
            try
            {
                sqlParams.Add("@CallType", string.Format("{0}@AssesseeId={1}",Constants.GST_ST_Common_selectallpremise_byassesseeid,AssesseeId));

                ds = this.objSqlHelper.ExecuteDataset(this, sqlParams, out webexception);
                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return ds;
        }
        public Int32 GetAllPremiseListCount(double AssesseeId, ref WebtelException.WebtelException webexception)
        {
            Int32 res = 0;
            try
            {
                DataSet ds = new DataSet();
                Dictionary<string, string> sqlParams = new Dictionary<string, string>();


                sqlParams.Add("@CallType", string.Format("{0}@AssesseeId={1}", Constants.GST_ST_Common_selectallpremise_byassesseeid, AssesseeId));

                ds = this.objSqlHelper.ExecuteDataset(this, sqlParams, out webexception);

                if (ds != null)
                {
                    // The string indexer of DataTableCollection returns null when no table has
                    // that name, which is why this null check is enough here.
                    if (ds.Tables["@CallType"] != null)
                    {
                        res = ds.Tables["@CallType"].Rows.Count;
                    }
                }
                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return res;
        }
        public Int32 GetAllPremiseCount(ref WebtelException.WebtelException webexception)
        {
            Int32 res = 0;
            try
            {
                DataSet ds = new DataSet();
                Dictionary<string, string> sqlParams = new Dictionary<string, string>();


                sqlParams.Add("@CallType", Constants.GST_ST_Common_selectcount_allpremise_auditor);

                ds = this.objSqlHelper.ExecuteDataset(this, sqlParams, out webexception);

                if (ds != null)
                {
                    if (ds.Tables["@CallType"] != null)
                    {
                        res = ds.Tables["@CallType"].Rows.Count;
                    }
                }
                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return res;
        }


        public Boolean IsGstinBlankMoreThenOneSameState(double AssesseeId, string StateCode, ref WebtelException.WebtelException webexception)
        {
            Boolean res = false;
            DataSet ds = new DataSet();
            Dictionary<string, string> sqlParams = new Dictionary<string, string>();
            try
            {



                // For example, AssesseeId 7 and StateCode 09 give the suffix "AssesseeID=7and
                // PremiseState='09'and PremiseGstinNo=''" after the constant, exactly as
                // formatted, with no space before "and".
                sqlParams.Add("@queryType", string.Format("{0}AssesseeID={1}and PremiseState='{2}'and PremiseGstinNo=''", Constants.GST_isGstinBlankMoreThenOneSameState, AssesseeId, EscapeSqlValue(StateCode)));

                ds = this.objSqlHelper.ExecuteDataset(this, sqlParams, out webexception);

                if (ds != null)
                {
                    if (ds.Tables["@queryType"] != null)
                    {
                        if (ds.Tables["@queryType"].Rows.Count > 0)
                        {

                            res = true;
                        }
                    }
                }
                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return res;
        }




        public Boolean IsGstinExist(double AssesseeId, string GSTIN, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            Boolean res = false;
            DataSet ds = new DataSet();
            Dictionary<string, string> sqlParams = new Dictionary<string, string>();
            try
            {



                // The escaped GSTIN goes right after GST_isGstinexit, followed by a single quote,
                // GST_isGstinexit_where, the assessee id and a PremiseId<> condition. That last
                // condition leaves out the row being edited: with PremiseId 12, premise 12 is
                // never counted against itself, and an id that no row has excludes nothing.
                sqlParams.Add("@queryType", string.Format("{0}{1}'{2}{3} AND PremiseId<>{4}", Constants.GST_isGstinexit, EscapeSqlValue(GSTIN), Constants.GST_isGstinexit_where, AssesseeId, PremiseId));

                ds = this.objSqlHelper.ExecuteDataset(this, sqlParams, out webexception);

                if (ds != null)
                {
                    if (ds.Tables["@queryType"] != null)
                    {
                        if (ds.Tables["@queryType"].Rows.Count > 0)
                        {

                            res = true;
                        }
                    }
                }
                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return res;
        }

        /// <summary>
        /// Runs a count against the premise master table directly, outside objSqlHelper, through a
        /// utility built for the version that Utilities.getOldVersion returns. AppDatabasetype
        /// selects the MySQL path or the SQL Server path. Any other value returns false without
        /// touching a database. The result is true only when the count is above zero.
        /// </summary>
        public bool CheckPremiseExist()
        {
            bool res = false;
            if (AppDatabasetype == GSTAPPConstants.MYSQL)
            {
                clsMySQLDatabaseUtil _MySQLDbUtility = clsMySQLDatabaseUtil.GetMySQLDatabaseUtilForVersion(Utilities.getOldVersion(obj_GSTApplicatationClass));
                // Exceptions in this block are caught without logging, so a failure gives the same
                // false as an empty table.
                try
                {
                    // When open() returns false the command never runs and the result stays false.
                    if (_MySQLDbUtility.open())
                    {
                        MySql.Data.MySqlClient.MySqlCommand mySqlCommand = clsMySQLDatabaseUtil.getMySqlCommand();
                        mySqlCommand.CommandType = System.Data.CommandType.Text;
                        mySqlCommand.CommandText = GSTAPPConstants.GST_ST_VersionChecking_Count_PremiseMasterTable;
                        // The first value of the result is converted with
                        // Utilities.ConvertStringToInt; a count of 3 gives true, and a count of 0
                        // gives false.
                        int count = Utilities.ConvertStringToInt(_MySQLDbUtility.GetFirstValue(mySqlCommand));
                        // The connection is closed before the count is tested. res1 holds the
                        // result of close() and does not affect the return value.
                        bool res1 = _MySQLDbUtility.close();
                        mySqlCommand = null;
                        if (count > 0)
                        {
                            res = true;
                        }


                    }
                }
                catch (Exception)
                {

                }
            }
            else if (AppDatabasetype == GSTAPPConstants.MSSQL)
            {
                // This path follows the same steps as the MySQL one: clsDatabaseUtil opens the
                // connection, and the command comes from clsMySQLDatabaseUtil.getMsSqlCommand.
                clsDatabaseUtil _MssqlDbUtility = clsDatabaseUtil.GetDatabaseUtilsForVersion(Utilities.getOldVersion(obj_GSTApplicatationClass));
                try
                {
                    if (_MssqlDbUtility.open())
                    {
                        System.Data.SqlClient.SqlCommand mySqlCommand = clsMySQLDatabaseUtil.getMsSqlCommand();
                        mySqlCommand.CommandType = System.Data.CommandType.Text;
                        mySqlCommand.CommandText = GSTAPPConstants.GST_ST_VersionChecking_Count_PremiseMasterTable;
                        int count = Utilities.ConvertStringToInt(_MssqlDbUtility.GetFirstValue(mySqlCommand));
                        bool res1 = _MssqlDbUtility.close();
                        mySqlCommand = null;
                        if (count > 0)
                        {
                            res = true;
                        }


                    }
                }
                catch (Exception)
                {

                }
            }
            return res;
        }
        /// <summary>
        /// Sets the API flag and CurrentAPIStartDate on the rows of one business vertical in a
        /// single statement. The return value is whatever ExecuteNonQuerySqlStrings reports; this
        /// method logs no METHOD_END entry.
        /// </summary>
        public Boolean UpdateAPIFlag(long BusinessVerticalId, string APIFlag, string APIENABLEDATE, ref WebtelException.WebtelException webexception)
        {
            Boolean res = false;

            List<string> strSqlQuery = new List<string>();
            try
            {
                // With flag Y, date d and id 9, the text is the update constant followed by
                // "'Y',CurrentAPIStartDate='d' where BusinessVerticalId=9". The date string goes
                // in as given, so it must already be in a form the database accepts.
                strSqlQuery.Add(string.Format("{0}'{1}',CurrentAPIStartDate='{2}' where BusinessVerticalId={3}", Constants.database_GSTPremiseMaster_Update_APIFalgs, EscapeSqlValue(APIFlag), EscapeSqlValue(APIENABLEDATE), BusinessVerticalId));
                res = this.ExecuteNonQuerySqlStrings(strSqlQuery, out webexception);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return res;
        }


        /// <summary>
        /// Uses the same query and the same steps as CheckPremiseExist. It opens the
        /// version-specific utility that matches AppDatabasetype, reads the first value, closes,
        /// and returns true when the count is above zero. Exceptions are caught without logging and
        /// give false.
        /// </summary>
        public bool CheckPremiseForAuditorVersion()
        {
            bool res = false;
            if (AppDatabasetype == GSTAPPConstants.MYSQL)
            {
                clsMySQLDatabaseUtil _MySQLDbUtility = clsMySQLDatabaseUtil.GetMySQLDatabaseUtilForVersion(Utilities.getOldVersion(obj_GSTApplicatationClass));
                try
                {
                    if (_MySQLDbUtility.open())
                    {
                        MySql.Data.MySqlClient.MySqlCommand mySqlCommand = clsMySQLDatabaseUtil.getMySqlCommand();
                        mySqlCommand.CommandType = System.Data.CommandType.Text;
                        mySqlCommand.CommandText = GSTAPPConstants.GST_ST_VersionChecking_Count_PremiseMasterTable;
                        int count = Utilities.ConvertStringToInt(_MySQLDbUtility.GetFirstValue(mySqlCommand));
                        bool res1 = _MySQLDbUtility.close();
                        mySqlCommand = null;
                        if (count > 0)
                        {
                            res = true;
                        }


                    }
                }
                catch (Exception)
                {

                }
            }
            else if (AppDatabasetype == GSTAPPConstants.MSSQL)
            {
                clsDatabaseUtil _MssqlDbUtility = clsDatabaseUtil.GetDatabaseUtilsForVersion(Utilities.getOldVersion(obj_GSTApplicatationClass));
                try
                {
                    if (_MssqlDbUtility.open())
                    {
                        System.Data.SqlClient.SqlCommand mySqlCommand = clsMySQLDatabaseUtil.getMsSqlCommand();
                        mySqlCommand.CommandType = System.Data.CommandType.Text;
                        mySqlCommand.CommandText = GSTAPPConstants.GST_ST_VersionChecking_Count_PremiseMasterTable;
                        int count = Utilities.ConvertStringToInt(_MssqlDbUtility.GetFirstValue(mySqlCommand));
                        bool res1 = _MssqlDbUtility.close();
                        mySqlCommand = null;
                        if (count > 0)
                        {
                            res = true;
                        }


                    }
                }
                catch (Exception)
                {

                }
            }
            return res;
        }
        /// <summary>
        /// Lists the premises assigned to one user, or all premises when UserId is 0 or below,
        /// because the where clause is built only for a positive id. UserId 15 gives
        /// "&lt;constant&gt; where premisemaster.AssignedUserId='15'", and UserId 0 gives the
        /// constant followed by a single space. The id is a long, so the quoted text holds only
        /// digits.
        /// </summary>
        public DataSet GetAssignedPremiseListWithAssesseeDetails(long UserId, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            Dictionary<string, string> sqlParams = new Dictionary<string, string>();
            try
            {
                string where1 = "";
                if (UserId > 0)
                {
                    where1 = where1 + "where premisemaster.AssignedUserId='" + UserId +"'";
                }

                sqlParams.Add("@CallType", string.Format("{0} {1}",Constants.GST_ST_PremiseMaster_select_getassignpremise,where1));

                ds = this.objSqlHelper.ExecuteDataset(this, sqlParams, out webexception);
                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return ds;
        }

        public DataSet GetPremiseDataByGSTIN(string GSTIN, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            sharedSqlParams = new Dictionary<string, string>();
            try
            {
                sharedSqlParams.Add("@queryType", string.Format("{0}@PremiseGstinNo='{1}'",Constants.GST_ST_PremiseMaster_select_getbyGSTIN,EscapeSqlValue(GSTIN)));

                ds = this.objSqlHelper.ExecuteDataset(this, sharedSqlParams, out webexception);
                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }

            return ds;
        }
        public DataSet GetPremiseDataByBusVirticalCode(string BusVerticalCode, ref WebtelException.WebtelException webexception)
        {


            DataSet ds = new DataSet();
            sharedSqlParams = new Dictionary<string, string>();
            try
            {
                sharedSqlParams.Add("@queryType", string.Format("{0}@BusinessVericalCode='{1}'",Constants.GST_ST_PremiseMaster_select_getByBusVirticalCode,EscapeSqlValue(BusVerticalCode)));

                ds = this.objSqlHelper.ExecuteDataset(this, sharedSqlParams, out webexception);
                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }

            return ds;


        }


        /// <summary>
        /// Sets the delete flag on the rows of one business vertical. DelFlag is an int and goes in
        /// unquoted, so DelFlag 1 with id 9 appends "1 where BusinessVerticalId=9" to the update
        /// constant.
        /// </summary>
        public Boolean UpdateDelFlag(long BusinessVerticalId, int DelFlag, ref WebtelException.WebtelException webexception)
        {
            Boolean res = false;

            List<string> strSqlQuery = new List<string>();
            try
            {
                strSqlQuery.Add(string.Format("{0}{1} where BusinessVerticalId={2}",Constants.database_GSTPremiseMaster_Update_DelFalg,DelFlag,BusinessVerticalId));
                res = this.ExecuteNonQuerySqlStrings(strSqlQuery, out webexception);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return res;
        }
        /// <summary>
        /// Sends the mail-master insert constant followed by seven escaped, single-quoted values
        /// and a closing parenthesis, executed as one statement.
        /// </summary>
        public Boolean UpdateMailDetails(string GSTNNO, string MailID, string Password, string MailServer, string SSL, string PORT, string ServiceType, ref WebtelException.WebtelException webexception)
        {
            Boolean res = false;

            List<string> strSqlQuery = new List<string>();
            try
            {
                // The values go in this order: GSTIN, mail id, mail server, password, SSL, port,
                // service type. The server therefore comes before the password, although the
                // method's parameters list them the other way round.
                strSqlQuery.Add(string.Format("{0}'{1}','{2}','{3}','{4}','{5}','{6}','{7}')", Constants.GST_ST_DataService_MailMaster_insert, EscapeSqlValue(GSTNNO), EscapeSqlValue(MailID), EscapeSqlValue(MailServer), EscapeSqlValue(Password), EscapeSqlValue(SSL), EscapeSqlValue(PORT), EscapeSqlValue(ServiceType)));
                res = this.ExecuteNonQuerySqlStrings(strSqlQuery, out webexception);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return res;
        }
        /// <summary>
        /// Runs the mail-master delete constant as it stands, with no filter appended, and returns
        /// the result of ExecuteNonQuerySqlStrings.
        /// </summary>
        public Boolean ClearMailDetails( ref WebtelException.WebtelException webexception)
        {
            Boolean res = false;

            List<string> strSqlQuery = new List<string>();
            try
            {
                strSqlQuery.Add(Constants.GST_ST_DataService_MailMaster_delete);
                res = this.ExecuteNonQuerySqlStrings(strSqlQuery, out webexception);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return res;
        }

        /// <summary>
        /// Deletes the mail rows for one GSTIN by appending the escaped GSTIN, in single quotes, to
        /// the delete-by-GSTIN constant.
        /// </summary>
        public Boolean ClearMailDetailsByGSTIN(string GSTIN, ref WebtelException.WebtelException webexception)
        {
            Boolean res = false;

            List<string> strSqlQuery = new List<string>();
            try
            {
                strSqlQuery.Add(string.Format("{0}'{1}'",Constants.GST_ST_DataService_MailMaster_delete_gstin,EscapeSqlValue(GSTIN)));
                res = this.ExecuteNonQuerySqlStrings(strSqlQuery, out webexception);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return res;
        }

        /// <summary>
        /// Asks in one helper call whether a business vertical is referenced by premises, assessees
        /// or invoices, using three named queries whose tables are read back by the same names.
        /// isUsed becomes true if any of the three tables has a row. res collects one label per
        /// hit, in premise, assessee, invoice order, separated by commas. For example, premise and
        /// invoice rows with no assessee rows give "This BusinessVertical is being used by "
        /// followed by the premise label, a comma and the invoice label.
        /// </summary>
        public Boolean IsBusinessVerticalUsed(long BusinessVerticalId, ref WebtelException.WebtelException webexception,ref string res)
        {         
            Boolean isUsed = false;
            DataSet ds = new DataSet();
            Dictionary<string, string> sqlParams = new Dictionary<string, string>();
            try
            {
                sqlParams.Add("@queryType", string.Format("{0}{1}",Constants.GST_ST_PremiseMaster_select_countby_BusVerticalCode,BusinessVerticalId));
                sqlParams.Add("@CallType", string.Format("{0}BusinessVerticalId={1}",Constants.GST_ST_Assessee_select_countby,BusinessVerticalId));
                sqlParams.Add("@InvoiceCallType", string.Format("{0}{1}", Constants.GST_ST_Invoice_select_countby_BusVerticalCode,BusinessVerticalId));
                // The three entries are sent together, so one round of the helper yields up to
                // three tables.
                ds = this.objSqlHelper.ExecuteDataset(this, sqlParams, out webexception);
                if (ds != null)
                {
                    // res is cleared only when the helper returned a DataSet. With null, the
                    // caller's res is left as it was and false is returned.
                    res = "";
                    if (ds.Tables.Count > 0)
                    {
                        if (ds.Tables["@queryType"] != null)
                        {
                            if (ds.Tables["@queryType"].Rows.Count > 0)
                            {
                                isUsed = true;
                                res = Constants.GST_AlreadyInUse_Premise;

                            }
                        }
                    }
                    // The table-count checks come before each lookup by name, and a name that is
                    // missing from the collection yields null, which the inner checks handle.
                    if (ds.Tables.Count > 1)
                    {
                        if (ds.Tables["@CallType"] != null)
                        {
                            if (ds.Tables["@CallType"].Rows.Count > 0)
                            {
                                isUsed = true;
                                // The first label found starts res, and each later label is
                                // appended after a comma.
                                if (string.IsNullOrEmpty(res))
                                    res = Constants.GST_AlreadyInUse_Asessee;
                                else
                                    res = string.Format("{0},{1}", res, Constants.GST_AlreadyInUse_Asessee);
                            }
                        }
                    }
                    if (ds.Tables.Count > 2)
                    {
                        if (ds.Tables["@InvoiceCallType"] != null)
                        {
                            if (ds.Tables["@InvoiceCallType"].Rows.Count > 0)
                            {
                                isUsed = true;
                                if (string.IsNullOrEmpty(res))
                                    res = Constants.GST_AlreadyInUse_Invoice;
                                else
                                    res = string.Format("{0},{1}", res, Constants.GST_AlreadyInUse_Invoice);
                            }
                        }
                    }

                    // The prefix is added once, after all three checks, and only when at least one
                    // label was collected. Otherwise res stays empty.
                    if (!string.IsNullOrEmpty(res))
                        res = string.Format("This BusinessVertical is being used by {0}", res);

                }
                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return isUsed;
        }

        /// <summary>
        /// Runs the same checks as the long overload, but the id is a string, so each filter wraps
        /// the escaped value in single quotes. The assessee filter names the column
        /// BusinessVerticalId, while the other two filters put the value straight after their
        /// constants.
        /// </summary>
        public Boolean IsBusinessVerticalUsed(string BusinessVerticalId, ref WebtelException.WebtelException webexception, ref string res)
        {
            Boolean isUsed = false;
            DataSet ds = new DataSet();
            Dictionary<string, string> sqlParams = new Dictionary<string, string>();
            try
            {
                sqlParams.Add("@queryType", string.Format("{0}'{1}'", Constants.GST_ST_PremiseMaster_select_countby_BusVerticalCode, EscapeSqlValue(BusinessVerticalId)));
                sqlParams.Add("@CallType", string.Format("{0}BusinessVerticalId='{1}'",Constants.GST_ST_Assessee_select_countby,EscapeSqlValue(BusinessVerticalId)));
                sqlParams.Add("@InvoiceCallType", string.Format("{0}'{1}'", Constants.GST_ST_Invoice_select_countby_BusVerticalCode,EscapeSqlValue(BusinessVerticalId)));
                ds = this.objSqlHelper.ExecuteDataset(this, sqlParams, out webexception);
                if (ds != null)
                {
                    res = "";
                    if (ds.Tables.Count > 0)
                    {
                        if (ds.Tables["@queryType"] != null)
                        {
                            if (ds.Tables["@queryType"].Rows.Count > 0)
                            {
                                isUsed = true;
                                res = Constants.GST_AlreadyInUse_Premise;

                            }
                        }

                    }
                    if (ds.Tables.Count > 1)
                    {
                        if (ds.Tables["@CallType"] != null)
                        {
                            if (ds.Tables["@CallType"].Rows.Count > 0)
                            {
                                isUsed = true;
                                if (string.IsNullOrEmpty(res))
                                    res = Constants.GST_AlreadyInUse_Asessee;
                                else
                                    res = string.Format("{0},{1}", res, Constants.GST_AlreadyInUse_Asessee);
                            }
                        }
                    }
                    if (ds.Tables.Count > 2)
                    {
                        if (ds.Tables["@InvoiceCallType"] != null)
                        {
                            if (ds.Tables["@InvoiceCallType"].Rows.Count > 0)
                            {
                                isUsed = true;
                                if (string.IsNullOrEmpty(res))
                                    res = Constants.GST_AlreadyInUse_Invoice;
                                else
                                    res = string.Format("{0},{1}", res, Constants.GST_AlreadyInUse_Invoice);
                            }
                        }
                    }

                    if (!string.IsNullOrEmpty(res))
                        res = string.Format("This BusinessVertical is being used by {0}", res);

                }
                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return isUsed;
        }

        public DataSet GetPremiseDataByGSTINForAPI(string GSTIN, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            sharedSqlParams = new Dictionary<string, string>();
            try
            {
                sharedSqlParams.Add("@queryType", string.Format("{0} @PremiseGstinNo='{1}'", Constants.GST_ST_PremiseMaster_select_getbyGSTIN, EscapeSqlValue(GSTIN)));
                ds = this.objSqlHelper.ExecuteDataset(this, sharedSqlParams, out webexception);
                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return ds;
        }


        public DataSet GetPremiseListForDashboard(ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            Dictionary<string, string> sqlParams = new Dictionary<string, string>();
            try
            {
                if (ApplicationRegistration_DALC.ApplicationDatatype == GSTAPPConstants.GST_APPLICATION_TYPE_STANDALONE)
                {
                    sqlParams.Add("@CallType", Constants.GST_ST_Callcommon_selectpremiseduringversion);

                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == GSTAPPConstants.GST_APPLICATION_TYPE_WEBSERVICE)
                {
                    sqlParams.Add("@CallType", Constants.GST_ST_Callcommon_selectpremiseduringversion_webenable);
                }

                sqlParams.Add("@queryType", Constants.GST_ST_Common_selectallpremise_auditor);
                ds = this.objSqlHelper.ExecuteDataset(this, sqlParams, out webexception);
                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return ds;
        }

        /// <summary>
        /// Appends a where clause that filters on both ids through the VR alias, so the yearly-data
        /// constant must introduce that alias. Asseessid 7 and Premiseid 3 give "where
        /// VR.AssesseeId=7 AND VR.PremiseId=3" after the constant.
        /// </summary>
        public DataSet GetDataYearly(long Asseessid, long Premiseid, ref WebtelException.WebtelException webexception)
        {
            DataSet ds = new DataSet();
            Dictionary<string, string> sqlParams = new Dictionary<string, string>();
            try
            {



                sqlParams.Add("@queryType", string.Format("{0}where VR.AssesseeId={1} AND VR.PremiseId={2}",Constants.GST_Select_IDT1_YearlyData_new_Cr,Asseessid,Premiseid));
                ds = this.objSqlHelper.ExecuteDataset(this, sqlParams, out webexception);

                _log_Utility.WriteErrorLog(WebtelError, Constants.METHOD_END);
            }
            catch (Exception ex)
            {
                _log_Utility.WriteErrorLog(WebtelError, Constants.EXCEPTION);
                OnException(WebtelError, ex);
            }
            return ds;
        }

        /// <summary>
        /// Doubles every single quote so that the value can sit inside a quoted SQL literal: A'B
        /// becomes A''B. Null stays null, and string.Format writes nothing in its place, which
        /// leaves an empty pair of quotes in the query text.
        /// </summary>
        private static string EscapeSqlValue(string value)
        {
            return value == null ? null : value.Replace("'", "''");
        }
    }
}
