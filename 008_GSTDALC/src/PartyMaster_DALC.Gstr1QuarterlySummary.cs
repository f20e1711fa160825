/*
 * Builds database requests for party master data: a quarterly GSTR1 party-list summary, a party
 * lookup by assessee id, a party delete, a party list for API callers, and a raw update. The read
 * methods replace the shared requestParams field with a new dictionary and store one "PROCNAME"
 * entry, which holds a procedure name and its arguments as one string. That string is chosen from
 * the global settings on ApplicationRegistration_DALC: party master type, party level and database
 * type. The dictionary then goes to SelectDataset. Every method catches exceptions, logs marker
 * "4" plus the message, and returns an empty DataSet or false instead of rethrowing.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    public partial class PartyMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Builds the quarterly summary request as the procedure name followed by space-separated
        /// NAME VALUE pairs. Several names (ASSESSEEID, PREMISEID, STR_MONTHID, END_MONTHID) appear
        /// more than once, so the pairs only make sense in their written order, and edits must keep
        /// that order. For example, Fyear=2, Str_MonthId=4, End_MonthId=6, Assesseeid=10,
        /// PremiseId=3 gives "pr_report_data_gstr1_partylist_summary_qtrly_state FYEARID 2
        /// STR_MONTHID 4 END_MONTHID 6 ASSESSEEID 10 PREMISEID 3 CREDITNOTE_FYEARID 2 …".
        /// </summary>
        public DataSet GetDataPartylistSummaryGSTR1Qtrly(int Fyear, int Str_MonthId, int End_MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Starts as an empty DataSet, so callers still get a non-null result when an exception
            // is thrown before SelectDataset returns.
            DataSet ds = new DataSet();

            // A new dictionary per call keeps entries from an earlier request from carrying over;
            // reusing the old one would also make the Add of "PROCNAME" throw on a duplicate key.
            requestParams = new Dictionary<string, string>();

            try
            {
                #region Step 1: query
                // With the built-in party master, all three party levels call the same state
                // procedure. They differ only in the trailing pairs: State stops after the exports
                // block, Assessee adds B2BCDNRATEDTAXAMT_ASSESSEEID, and any other level adds that
                // plus a final PREMISEID.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.BuiltIn)
                {
                    if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevel.State)
                    {
                        requestParams.Add("PROCNAME", "pr_report_data_gstr1_partylist_summary_qtrly_state FYEARID " + Fyear
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " CREDITNOTE_FYEARID " + Fyear
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " EXPORTS_FYEARID " + Fyear
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + "");
                    }
                    else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevel.Assessee)
                    {
                        // Same string as the State branch, with one extra
                        // B2BCDNRATEDTAXAMT_ASSESSEEID pair at the end.
                        requestParams.Add("PROCNAME", "pr_report_data_gstr1_partylist_summary_qtrly_state FYEARID " + Fyear
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " CREDITNOTE_FYEARID " + Fyear
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " EXPORTS_FYEARID " + Fyear
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + " B2BCDNRATEDTAXAMT_ASSESSEEID " + Assesseeid
                            + "");
                    }
                    else
                    {
                        // Reached for built-in party levels other than State and Assessee. It
                        // appends PREMISEID after the B2BCDNRATEDTAXAMT_ASSESSEEID pair.
                        requestParams.Add("PROCNAME", "pr_report_data_gstr1_partylist_summary_qtrly_state FYEARID " + Fyear
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " CREDITNOTE_FYEARID " + Fyear
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " EXPORTS_FYEARID " + Fyear
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + " B2BCDNRATEDTAXAMT_ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + "");
                    }
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevel.State)
                {
                    // Non-built-in master at State level uses the _wa procedure with B2C1 and B2C2
                    // blocks. The MySQL and SQL Server branches build identical strings, so a
                    // change to one must be copied to the other.
                    if (ApplicationRegistration_DALC.ApplicationDatatype == AplicationDataType.MYSQL)
                    {
                        requestParams.Add("PROCNAME", "pr_report_data_gstr1_partylist_summary_qtrly_state_wa FYEARID " + Fyear
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " B2C1FYEARID " + Fyear
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + " B2C2FYEARID " + Fyear
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + "");

                    }
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == AplicationDataType.SQLSERVER)
                    {
                        requestParams.Add("PROCNAME", "pr_report_data_gstr1_partylist_summary_qtrly_state_wa FYEARID " + Fyear
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " B2C1FYEARID " + Fyear
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + " B2C2FYEARID " + Fyear
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + "");
                    }
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevel.Assessee)
                {
                    // Non-built-in master at Assessee level uses the version2 procedure and ends
                    // with B2CCEDASSESSEEID. The SQL Server and MySQL strings are the same here
                    // too.
                    if (ApplicationRegistration_DALC.ApplicationDatatype == AplicationDataType.SQLSERVER)
                    {
                        requestParams.Add("PROCNAME", "pr_report_data_gstr1_partylist_summary_qtrly_assessee_version2 FYEARID " + Fyear
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " B2C1FYEARID " + Fyear
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + " B2C2FYEARID " + Fyear
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + " B2CCEDASSESSEEID " + Assesseeid
                            + "");
                    }
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == AplicationDataType.MYSQL)
                    {
                        requestParams.Add("PROCNAME", "pr_report_data_gstr1_partylist_summary_qtrly_assessee_version2 FYEARID " + Fyear
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " B2C1FYEARID " + Fyear
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + " B2C2FYEARID " + Fyear
                            + " ASSESSEEID " + Assesseeid
                            + " PREMISEID " + PremiseId
                            + " STR_MONTHID " + Str_MonthId
                            + " END_MONTHID " + End_MonthId
                            + " B2CCEDASSESSEEID " + Assesseeid
                            + "");
                    }
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == AplicationDataType.SQLSERVER)
                {
                    // Reached for non-built-in levels other than State and Assessee, so only the
                    // database type is tested. The string matches the Assessee version2 call plus
                    // a final B2CCEDPREMISEID pair.
                    requestParams.Add("PROCNAME", "pr_report_data_gstr1_partylist_summary_qtrly_assessee_version2 FYEARID " + Fyear
                        + " STR_MONTHID " + Str_MonthId
                        + " END_MONTHID " + End_MonthId
                        + " ASSESSEEID " + Assesseeid
                        + " PREMISEID " + PremiseId
                        + " B2C1FYEARID " + Fyear
                        + " ASSESSEEID " + Assesseeid
                        + " PREMISEID " + PremiseId
                        + " STR_MONTHID " + Str_MonthId
                        + " END_MONTHID " + End_MonthId
                        + " B2C2FYEARID " + Fyear
                        + " ASSESSEEID " + Assesseeid
                        + " PREMISEID " + PremiseId
                        + " STR_MONTHID " + Str_MonthId
                        + " END_MONTHID " + End_MonthId
                        + " B2CCEDASSESSEEID " + Assesseeid
                        + " B2CCEDPREMISEID " + PremiseId
                        + "");
                }
                else if (ApplicationRegistration_DALC.ApplicationDatatype == AplicationDataType.MYSQL)
                {
                    requestParams.Add("PROCNAME", "pr_report_data_gstr1_partylist_summary_qtrly_assessee_version2 FYEARID " + Fyear
                        + " STR_MONTHID " + Str_MonthId
                        + " END_MONTHID " + End_MonthId
                        + " ASSESSEEID " + Assesseeid
                        + " PREMISEID " + PremiseId
                        + " B2C1FYEARID " + Fyear
                        + " ASSESSEEID " + Assesseeid
                        + " PREMISEID " + PremiseId
                        + " STR_MONTHID " + Str_MonthId
                        + " END_MONTHID " + End_MonthId
                        + " B2C2FYEARID " + Fyear
                        + " ASSESSEEID " + Assesseeid
                        + " PREMISEID " + PremiseId
                        + " STR_MONTHID " + Str_MonthId
                        + " END_MONTHID " + End_MonthId
                        + " B2CCEDASSESSEEID " + Assesseeid
                        + " B2CCEDPREMISEID " + PremiseId
                        + "");
                }
                #endregion
                // SelectDataset receives the dictionary and the caller's webexception by ref. Its
                // result replaces the empty DataSet created above.
                ds = SelectDataset(requestParams, ref webexception);
                // Marker "3" is logged once the select has returned. The catch logs "4" and the
                // exception message, then falls through to return whatever ds holds.
                BrasatiaError.ErrorLog("3");
            }
            catch (Exception ex)
            {
                BrasatiaError.ErrorLog("4");
                BrasatiaError.WriteErrorLog(ex.Message);
            }
            return ds;
        }

        /// <summary>
        /// Puts a WHERE clause on USRLOGONTRN.ASSESSEEID under the "PROCNAME" key, not a procedure
        /// call, and hands it to SelectDataset. For example, prmPartyId 42 gives "WHERE
        /// USRLOGONTRN.ASSESSEEID =42".
        /// </summary>
        public DataSet GetDataParty_ById(int prmPartyId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            requestParams = new Dictionary<string, string>();
            try
            {
                string strsearch = "WHERE USRLOGONTRN.ASSESSEEID =" + prmPartyId;
                requestParams.Add("PROCNAME", strsearch);
                ds = SelectDataset(requestParams, ref webexception);
                BrasatiaError.ErrorLog("3");
            }
            catch (Exception ex)
            {
                BrasatiaError.ErrorLog("4");
                BrasatiaError.WriteErrorLog(ex.Message);
            }
            return ds;
        }

        /// <summary>
        /// Deletes through a direct CALL statement run by SQLExecuteNonquery instead of the
        /// requestParams dictionary. Assesseeid 10 and PremiseId 3 give "CALL
        /// pr_delete_party(10,3)". The result is the executor's bool, or false if an exception was
        /// caught.
        /// </summary>
        public bool DeletePartyMaster(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;
            string sqlQuery = "";
            try
            {
                sqlQuery = "CALL pr_delete_party(" + Assesseeid + "," + PremiseId + ")";
                result = SQLExecuteNonquery(sqlQuery, ref webexception);
                BrasatiaError.ErrorLog("3");
            }
            catch (Exception ex)
            {
                result = false;
                BrasatiaError.ErrorLog("4");
                BrasatiaError.WriteErrorLog(ex.Message);
            }
            return result;
        }

        /// <summary>
        /// Chooses one of the pr_Party_MasterLog_* procedures by party level: state, assessee or
        /// premise. Assessee and premise ids are passed as quoted strings. The last argument is a
        /// filter mode: 'filterbystategstin' for every built-in level; otherwise
        /// 'filterbyassesseeuid' for State and Assessee, and 'filterbycommonpremiseuid' for other
        /// levels.
        /// </summary>
        public DataSet API_GetDataPartylist(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception, string PartyCode)
        {
            DataSet ds = new DataSet();

            requestParams = new Dictionary<string, string>();

            try
            {
                // The party code goes inside single-quoted literals, so its quotes are doubled
                // first; for example, O'Neil becomes O''Neil. A null PartyCode stays null, and C#
                // concatenation turns null into an empty string, so the call receives ''.
                string partyCode = EscapeSqlValue(PartyCode);
                #region Step 1: query
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.BuiltIn)
                {
                    if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevel.State)
                    {
                        requestParams.Add("PROCNAME", "CALL pr_Party_MasterLog_state ('" + partyCode + "','filterbystategstin')");
                    }
                    else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevel.Assessee)
                    {
                        requestParams.Add("PROCNAME", "CALL pr_Party_MasterLog_Assessee('" + Assesseeid + "','" + partyCode + "','filterbystategstin')");

                    }
                    else
                    {
                        requestParams.Add("PROCNAME", "CALL pr_Party_MasterLog_OwnOrCtPremise('" + Assesseeid + "','" + PremiseId + "','" + partyCode + "','filterbystategstin')");
                    }
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevel.State)
                {
                    requestParams.Add("PROCNAME", "CALL pr_Party_MasterLog_state ('" + partyCode + "','filterbyassesseeuid')");
                }
                else if (ApplicationRegistration_DALC.GlobalPartyLevel == PartyLevel.Assessee)
                {
                    requestParams.Add("PROCNAME", "CALL pr_Party_MasterLog_Assessee('" + Assesseeid + "','" + partyCode + "','filterbyassesseeuid')");
                }
                else
                {
                    requestParams.Add("PROCNAME", "CALL pr_Party_MasterLog_OwnOrCtPremise('" + Assesseeid + "','" + PremiseId + "','" + partyCode + "','filterbycommonpremiseuid')");
                }
                #endregion
                ds = SelectDataset(requestParams, ref webexception);
                BrasatiaError.ErrorLog("3");
            }
            catch (Exception ex)
            {
                BrasatiaError.ErrorLog("4");
                BrasatiaError.WriteErrorLog(ex.Message);
            }
            return ds;
        }

        /// <summary>
        /// Prepares text for use inside a single-quoted SQL literal by doubling each single quote.
        /// For MySQL it also doubles backslashes, because MySQL string literals treat backslash as
        /// an escape by default. For example, a\b'c becomes a\\b''c on MySQL and a\b''c on SQL
        /// Server. The two replacements do not create each other's characters, so their order does
        /// not change the result. A null input returns null.
        /// </summary>
        private static string EscapeSqlValue(string value)
        {
            if (value == null)
                return null;
            string escaped = value.Replace("'", "''");
            if (ApplicationRegistration_DALC.ApplicationDatatype == AplicationDataType.MYSQL)
                escaped = escaped.Replace("\\", "\\\\");
            return escaped;
        }

        /// <summary>
        /// Runs the caller's statement text through ExecuteQuery unchanged, with no escaping in
        /// this method. Returns ExecuteQuery's bool, or false after logging if it throws.
        /// </summary>
        public bool UpdatePartyMasterData(string Query, ref BrasatiaException.BrasatiaException webexception)
        {
            bool result = false;

            try
            {
                #region Step 1: query                
                result = ExecuteQuery(Query, ref webexception);

                #endregion
                BrasatiaError.ErrorLog("3");
            }
            catch (Exception ex)
            {
                result = false;
                BrasatiaError.ErrorLog("4");
                BrasatiaError.WriteErrorLog(ex.Message);
            }
            return result;
        }
    }
}
