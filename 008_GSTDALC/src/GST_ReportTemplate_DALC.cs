/*
 * Fetches report data for an assessee and premise in one of two ways. GetReportData turns the
 * identifiers and query type into a SQL condition stored in the _HashJoins dictionary and passes
 * that dictionary to the GetReportData overload that takes it. GetReportDataProc builds named
 * MySQL parameters and runs the stored procedure whose name it is given. Both methods report
 * failures through the caller's WebtelException rather than by throwing.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTEntity;
using GSTUtility;
using WebtelException;
using MySql.Data.MySqlClient;
using MySql.Data.Common;

namespace GSTDALC
{
    public partial class GST_ReportTemplate_DALC: BaseDALC
    {
        /// <summary>
        /// Shared between both methods and replaced with a fresh dictionary at the start of each
        /// call, so no entries carry over from an earlier call.
        /// </summary>
        Dictionary<string, string> _HashJoins;

        public GST_ReportTemplate_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            :
            base(obj_GSTApplicatationClass)
        {
        }
        /// <summary>
        /// WebtelError is set to the caller's exception object first, so the success or failure
        /// codes below land on the object the caller passed in.
        /// </summary>
        public DataSet GetReportData(long AssesseeId, long PremiseId, int QueryType, int ReportType, ref WebtelException.WebtelException webexception)
        {
            WebtelError = webexception;
            DataSet dsData = new DataSet();
            _HashJoins = new GSTUtility_DataStructure().GetHashJoin();
            try
            {
                // A negative QueryType matches neither branch, so no CONDITION entry is added
                // before the query runs.
                if (QueryType > 0)
                {
                    // The identifiers are concatenated into the SQL text. For example, PremiseId
                    // 5, AssesseeId 9 and QueryType 2 give "METR.PREMISE_ID = (5) and
                    // cret.assessee_id=(9)" plus a return-type filter on returntypes rows whose
                    // action is 2.
                    _HashJoins.Add(GSTUtility_Constants.CONDITION, "  METR.PREMISE_ID = (" + PremiseId + ") and cret.assessee_id=(" + AssesseeId + ") and METR.RETURN_TYPE in (select RETURN_TYPE_ID from  returntypes where action = " + QueryType + ") ");
                }
                else if (QueryType == 0)
                {
                    _HashJoins.Add(GSTUtility_Constants.CONDITION, "  METR.PREMISE_ID = (" + PremiseId + ") and cret.assessee_id=(" + AssesseeId + ") ");
                }
                
                dsData = this.GetReportData(_HashJoins, ref webexception);
                WebtelError.WebtelCode = _APPCONST_SUCCESS;
            }
            catch (System.Exception ex)
            {
                // On an exception the method still returns dsData, which may be the empty DataSet
                // created above.
                WebtelError.WebtelCode = _APPCONST_FAILURE;
                _objExceptionHandling.HandleException(WebtelError, new WebtelException.WebtelException(ex));
            }
            return dsData;
        }
        public DataSet GetReportDataProc(long AsseseeId, long Premiseid,int Fyear, int Monthid, string Procname, int QueryType, int ReportType,
                   ref WebtelException.WebtelException webexception)
        {
            WebtelError = webexception;
            DataSet dsData = new DataSet();
            _HashJoins = new GSTUtility_DataStructure().GetHashJoin();
            try
            {
                // Parameters are built and the procedure is called only when the application
                // database is MySQL.
                if (base.AppDatabasetype == WebtelSoftwares.Utility.DatabaseType.MYSQL)
                {
                    {//mysql parameter
                        List<MySqlParameter> lstParametersMySQL = new List<MySqlParameter>();
                        lstParametersMySQL.Add(_objGenericUtility.CreateParameter("P_ASSESSEE_ID", AsseseeId));
                        lstParametersMySQL.Add(_objGenericUtility.CreateParameter("P_PREMISE_ID", Premiseid));
                        lstParametersMySQL.Add(_objGenericUtility.CreateParameter("P_FYEAR", Fyear));
                        lstParametersMySQL.Add(_objGenericUtility.CreateParameter("P_MONTH", Monthid));
                        lstParametersMySQL.Add(_objGenericUtility.CreateParameter("P_QUERY_TYPE", QueryType));
                        lstParametersMySQL.Add(_objGenericUtility.CreateParameter("P_REPORTTYPE", ReportType));
                        // The p_output parameter depends on the global party master type: under
                        // Incremental it is created from MySqlDbType.Enum, otherwise from the
                        // value 0.
                        if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.Incremental)
                        {
                            lstParametersMySQL.Add(_objGenericUtility.CreateParameter("p_output", MySqlDbType.Enum));
                        }
                        else { 
                            lstParametersMySQL.Add(_objGenericUtility.CreateParameter("p_output", 0));
                        }
                        dsData = base.GetDataByStoreProcedure(this, Procname, lstParametersMySQL, ref webexception);
                    }
                }
                
                // Both passes require a non-null result with at least one row in its first table.
                // They replace nulls in the "Value" column of the tables that GetDataTable returns
                // for 1 and for 4.
                if (dsData != null)
                if (dsData.Tables[0].Rows.Count > 0)
                {
                    _objDataUtility.ReplaceNullByZero(_objCommonUtility.GetDataTable(dsData.Tables[0], 1), "Value");
                }
                if (dsData != null)
                if (dsData.Tables[0].Rows.Count > 0)
                {
                    _objDataUtility.ReplaceNullByZero(_objCommonUtility.GetDataTable(dsData.Tables[0], 4), "Value");
                }
            }
            catch (System.Exception ex)
            {
                WebtelError.WebtelCode = _APPCONST_FAILURE;
                _objExceptionHandling.HandleException(WebtelError, new WebtelException.WebtelException(ex));
            }
            return dsData;
        }
    }
}
