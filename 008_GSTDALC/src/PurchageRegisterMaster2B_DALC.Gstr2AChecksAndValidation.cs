/*
 * Fetches GST return data (GSTR-2A transactions, 2A purchase slabs, GSTR-3B validation rows,
 * premise names and vendor status counts) and returns each result as a DataSet. Most methods build
 * one SQL text, store it under BaseGSTQuery.BASEQUERY in the lstQuery dictionary and run it
 * through UtilityManager.QueryResult. GetGSTR2ADataAnnualy2A and GetGSTR3BValidationData instead
 * build MySqlParameter lists and call a stored procedure through MYSqlHelper.ExecuteDataset, and
 * only when AppDatabasetype is MYSQL. Every method starts from an empty DataSet and catches all
 * exceptions, logging them through BrasatiaError without rethrowing, so an exception before the
 * query result is assigned returns that empty set.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTUtility;
using MySql.Data.MySqlClient;
using BrasatiaException;


namespace GSTDALC
{
    public partial class PurchageRegisterMaster2B_DALC : BaseDALC
    {

        #region "VARIABLES"


        #endregion


        #region "METHODS"

        /// <summary>
        /// Checks GSTR 2A data
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet CheckGSTR2ATrans(long AssesseeId, long PremiseId, int Fyear,  ref BrasatiaException.BrasatiaException webexception)
        {
            // Starting from an empty DataSet means the caller gets an empty set, not null, when
            // the query throws before ds is reassigned.
            DataSet ds = new DataSet();
            // lstQuery is replaced on every call so the dictionary holds only this query;
            // Dictionary.Add throws on a duplicate key, so reusing a filled dictionary would fail
            // at the next line.
            lstQuery = new Dictionary<string, string>();

            try
            {
                // The three values are written into the EXEC text as quoted literals in the order
                // assessee, premise, financial year, so that order must match the procedure's
                // parameters.
                lstQuery.Add(BaseGSTQuery.BASEQUERY, "EXEC spGetGSTR2ATrans '" + AssesseeId + "', '" + PremiseId + "', '" + Fyear + "'");
                // The webexception passed in by the caller is handed on by reference, so the
                // helper can report into the caller's own object.
                ds = UtilityManager.QueryResult(this, lstQuery, ref webexception);
                BrasatiaError.WriteLog("GetMultiPurchaseRegisterMasterbyValue-end");
            }
            catch (Exception _Exception)
            {
                // Any exception is logged and swallowed here; the method still returns ds, which
                // is the initial empty set if QueryResult never returned.
                BrasatiaError.WriteLog(AppConstants.LOG_MESSAGE_FAIL);
                BrasatiaError.WriteException(_Exception.ToString());
            }

            return ds;
        }

        /// <summary>
        /// Takes no arguments and reports helper errors into a local BrasatiaException, so the
        /// caller cannot see them and can only inspect the returned DataSet.
        /// </summary>
        public DataSet GetPurchaseJan2020Data( )
        {
            DataSet ds = new DataSet();
            lstQuery = new Dictionary<string, string>();
            // Created locally because QueryResult needs a ref argument and this method has none to
            // pass through.
            BrasatiaException.BrasatiaException webexception = new BrasatiaException.BrasatiaException();
            try
            {
                // Uses CALL, the MySQL form, with no arguments; the other text queries in this
                // class use EXEC with quoted values.
                lstQuery.Add(BaseGSTQuery.BASEQUERY, "Call usp_migration_JAN2020()");
                ds = UtilityManager.QueryResult(this, lstQuery, ref webexception);
                
            }
            catch (Exception _Exception)
            {
                // A failure is only logged; the caller gets back the empty DataSet created above.
                BrasatiaError.WriteLog(AppConstants.LOG_MESSAGE_FAIL);
                BrasatiaError.WriteException(_Exception.ToString());
            }

            return ds;
        }

        /// <summary>
        /// Month-wise form of CheckGSTR2ATrans: the same assessee, premise and year plus MonthId,
        /// passed in that order to the month-wise procedure.
        /// </summary>
        public DataSet CheckGSTR2ATransMonthly(long AssesseeId, long PremiseId, int Fyear,int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            lstQuery = new Dictionary<string, string>();

            try
            {
                // All four values go into the EXEC text as quoted literals, so MonthId arrives as
                // text and must be the fourth argument.
                lstQuery.Add(BaseGSTQuery.BASEQUERY, "EXEC spGetGSTR2ATrans_Monthwise '" + AssesseeId + "', '" + PremiseId + "', '" + Fyear + "','" + MonthId + "'");
                ds = UtilityManager.QueryResult(this, lstQuery, ref webexception);
                BrasatiaError.WriteLog("GetMultiPurchaseRegisterMasterbyValue-end");
            }
            catch (Exception _Exception)
            {
                BrasatiaError.WriteLog(AppConstants.LOG_MESSAGE_FAIL);
                BrasatiaError.WriteException(_Exception.ToString());
            }

            return ds;
        }

        /// <summary>
        /// Overload chosen by its int-only signature; it sends the financial year and formType to
        /// usp_get_gstr2a_trans_data, and MonthId is not part of the call text.
        /// </summary>
        public DataSet CheckGSTR2ATransMonthly(int Fyear, int MonthId, int formType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            lstQuery = new Dictionary<string, string>();

            try
            {
                // Only two arguments are passed, year then form type, each wrapped in single
                // quotes inside the CALL text.
                lstQuery.Add(BaseGSTQuery.BASEQUERY, "call usp_get_gstr2a_trans_data( '" + Fyear + "','" + formType + "')");
                ds = UtilityManager.QueryResult(this, lstQuery, ref webexception);
                BrasatiaError.WriteLog("GetMultiPurchaseRegisterMasterbyValue-end");
            }
            catch (Exception _Exception)
            {
                // As elsewhere in this class, a caught exception leaves ds as the empty set
                // created at the start.
                BrasatiaError.WriteLog(AppConstants.LOG_MESSAGE_FAIL);
                BrasatiaError.WriteException(_Exception.ToString());
            }

            return ds;
        }

        /// <summary>
        /// Reads premise names for one assessee by appending AssesseeId directly to the
        /// GETDALCPREMISENAME query prefix.
        /// </summary>
        public DataSet GetDALC_PremiseName(long AssesseeId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();
            lstQuery = new Dictionary<string, string>();

            try
            {
                // No separator is added, so the prefix constant must already end where the
                // assessee id belongs in the SQL.
                lstQuery.Add(BaseGSTQuery.BASEQUERY, ApplicationRegistration_DALC.GETDALCPREMISENAME + AssesseeId);
                ds = UtilityManager.QueryResult(this, lstQuery, ref webexception);
                BrasatiaError.WriteLog("GetMultiPurchaseRegisterMasterbyValue-end");
            }
            catch (Exception _Exception)
            {
                BrasatiaError.WriteLog(AppConstants.LOG_MESSAGE_FAIL);
                BrasatiaError.WriteException(_Exception.ToString());
            }

            return ds;
        }

        /// <summary>
        /// Turns a MonthFrom..MonthTo range into twelve month slots and passes them with the
        /// assessee, premise, year and module to sprocGET_PURCHASEMASTERSLABDED2A. Each slot holds
        /// its own month number when that month is in the range and 0 otherwise.
        /// </summary>
        public DataSet GetGSTR2ADataAnnualy2A(int Module,long AssesseeId, long PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet ds = new DataSet();

            // All slots start at 0, so a month the range does not cover is sent to the procedure
            // as 0.
            int month1 = 0;
            int month2 = 0;
            int month3 = 0;
            int month4 = 0;
            int month5 = 0;
            int month6 = 0;
            int month7 = 0;
            int month8 = 0;
            int month9 = 0;
            int month10 = 0;
            int month11 = 0;
            int month12 = 0;
            int module = Module;


            // A start month of 4 to 12 is treated as falling in the first part of an
            // April-to-March span; any other start goes to the else branch below.
            if (MonthFrom > 3 && MonthFrom < 13)
            {

                // An end month below 4 means the range wraps past December, so every month from
                // MonthFrom through 12 is set. Example: MonthFrom 10, MonthTo 2 sets month10,
                // month11 and month12 to 10, 11 and 12.
                if (MonthTo < 4)
                {
                    for (int i = MonthFrom; i <= 12; i += 1)
                    {

                        switch (i)
                        {
                            case 4:
                                {
                                    month4 = i;
                                    break;
                                }
                            case 5:
                                {
                                    month5 = i;
                                    break;
                                }
                            case 6:
                                {
                                    month6 = i;
                                    break;
                                }
                            case 7:
                                {
                                    month7 = i;
                                    break;
                                }
                            case 8:
                                {
                                    month8 = i;
                                    break;
                                }
                            case 9:
                                {
                                    month9 = i;
                                    break;
                                }
                            case 10:
                                {
                                    month10 = i;
                                    break;
                                }
                            case 11:
                                {
                                    month11 = i;
                                    break;
                                }
                            case 12:
                                {
                                    month12 = i;
                                    break;
                                }
                        }
                    }
                }
                else
                {
                    // No wrap: only months MonthFrom through MonthTo are set. Example: MonthFrom
                    // 5, MonthTo 7 sets month5 to 5, month6 to 6 and month7 to 7, leaving the rest
                    // 0. If MonthTo is below MonthFrom the loop does nothing.
                    for (int i = MonthFrom; i <= MonthTo; i += 1)
                    {

                        switch (i)
                        {
                            case 4:
                                {
                                    month4 = i;
                                    break;
                                }
                            case 5:
                                {
                                    month5 = i;
                                    break;
                                }
                            case 6:
                                {
                                    month6 = i;
                                    break;
                                }
                            case 7:
                                {
                                    month7 = i;
                                    break;
                                }
                            case 8:
                                {
                                    month8 = i;
                                    break;
                                }
                            case 9:
                                {
                                    month9 = i;
                                    break;
                                }
                            case 10:
                                {
                                    month10 = i;
                                    break;
                                }
                            case 11:
                                {
                                    month11 = i;
                                    break;
                                }
                            case 12:
                                {
                                    month12 = i;
                                    break;
                                }
                        }

                    }
                }
                // Finishes the wrapped case by adding January through MonthTo. Continuing the
                // example, MonthTo 2 sets month1 to 1 and month2 to 2, while month3 stays 0.
                if (MonthTo < 4)
                {
                    for (int i = 1; i <= MonthTo; i += 1)
                    {

                        switch (i)
                        {
                            case 1:
                                {
                                    month1 = i;
                                    break;
                                }
                            case 2:
                                {
                                    month2 = i;
                                    break;
                                }
                            case 3:
                                {
                                    month3 = i;
                                    break;
                                }
                        }

                    }
                }
            }
            else
            {
                // Start months outside 4 to 12 loop from MonthFrom to MonthTo, but the switch only
                // handles 1 to 3. Example: MonthFrom 1, MonthTo 3 sets month1 to 3; MonthFrom 2,
                // MonthTo 6 sets only month2 and month3.
                for (int i = MonthFrom; i <= MonthTo; i += 1)
                {

                    switch (i)
                    {
                        case 1:
                            {
                                month1 = i;
                                break;
                            }
                        case 2:
                            {
                                month2 = i;
                                break;
                            }
                        case 3:
                            {
                                month3 = i;
                                break;
                            }
                    }

                }
            }

            try
            {
                // The query runs only for a MySQL database; for any other type nothing executes
                // and the empty DataSet is returned.
                if ((AppDatabasetype) == DatabaseType.MYSQL)
                {
                    List<MySqlParameter> mySqlParameters = UtilityManager.GetMySqlParameterList();
                    // Parameters are added in the same order as the placeholders in the CALL text:
                    // year, assessee, premise, party master type, then the month slots and module.
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter(ApplicationRegistration_DALC.FYEAR, Fyear));
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter(ApplicationRegistration_DALC.ASSESSEEID, AssesseeId));
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter(ApplicationRegistration_DALC.PREMISEID, PremiseId));
                    // The party master type comes from the static GlobalPartyMasterType setting,
                    // not from an argument, and is sent as its int value.
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter(ApplicationRegistration_DALC.PARTYMASTERTYPE, (int)(ApplicationRegistration_DALC.GlobalPartyMasterType)));
                    // The first slot is named $2AMonthFrom with no number; slots two to twelve
                    // carry their month number as a suffix, matching the placeholders in the CALL
                    // text.
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter("$2AMonthFrom", month1));
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter("$2AMonthFrom2", month2));
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter("$2AMonthFrom3", month3));
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter("$2AMonthFrom4", month4));
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter("$2AMonthFrom5", month5));
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter("$2AMonthFrom6", month6));
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter("$2AMonthFrom7", month7));
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter("$2AMonthFrom8", month8));
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter("$2AMonthFrom9", month9));
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter("$2AMonthFrom10", month10));
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter("$2AMonthFrom11", month11));
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter("$2AMonthFrom12", month12));
                    // The module value is passed through unchanged as the last procedure argument.
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter("$2Amodule", module));


                    // A PremiseId of 0 and a specific premise both issue the same CALL with the
                    // same parameters, so PremiseId reaches the procedure as a parameter either
                    // way.
                    if (PremiseId == 0)
                    {
                        ds = MYSqlHelper.ExecuteDataset(this, "Call sprocGET_PURCHASEMASTERSLABDED2A(" + "$FYear,$AssesseeId,$PremiseId,$PARTYMASTERTYPE,$2AMonthFrom,$2AMonthFrom2,$2AMonthFrom3,$2AMonthFrom4,$2AMonthFrom5,$2AMonthFrom6,$2AMonthFrom7,$2AMonthFrom8,$2AMonthFrom9,$2AMonthFrom10,$2AMonthFrom11,$2AMonthFrom12,$2Amodule" + ")", mySqlParameters, ref webexception);
                    }
                    else
                    {
                        ds = MYSqlHelper.ExecuteDataset(this, "Call sprocGET_PURCHASEMASTERSLABDED2A(" + "$FYear,$AssesseeId,$PremiseId,$PARTYMASTERTYPE,$2AMonthFrom,$2AMonthFrom2,$2AMonthFrom3,$2AMonthFrom4,$2AMonthFrom5,$2AMonthFrom6,$2AMonthFrom7,$2AMonthFrom8,$2AMonthFrom9,$2AMonthFrom10,$2AMonthFrom11,$2AMonthFrom12,$2Amodule" + ")", mySqlParameters, ref webexception);

                    }
                }

            }
            catch (Exception _Exception)
            {
                // A thrown exception is logged here, and the method returns whatever ds held at
                // that moment.
                BrasatiaError.WriteLog(AppConstants.LOG_MESSAGE_FAIL);
                BrasatiaError.WriteException(_Exception.ToString());
            }
            return ds;
        }
        /// <summary>
        /// Gets the GSTR 3B validation data
        /// </summary>
        /// <param name="AssesseeId"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="MonthId"></param>
        /// <param name="StateCode"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetGSTR3BValidationData(long AssesseeId, long PremiseId, int Fyear, int MonthId,string StateCode, ref BrasatiaException.BrasatiaException webexception)
        {
            // Stays empty if AppDatabasetype is not MYSQL, because only the MySQL branch assigns
            // ds.
            DataSet ds = new DataSet();

            try
            {
                if ((AppDatabasetype) == GSTUtility.DatabaseType.MYSQL)
                {
                    List<MySqlParameter> mySqlParameters = UtilityManager.GetMySqlParameterList();
                    // These adds follow the CALL placeholder order: year, party master type,
                    // assessee, premise, month. The party type comes second here, not fourth as in
                    // the 2A slab call.
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter(ApplicationRegistration_DALC.FYEAR, Fyear));
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter(ApplicationRegistration_DALC.PARTYMASTERTYPE, (int)ApplicationRegistration_DALC.GlobalPartyMasterType));
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter(ApplicationRegistration_DALC.ASSESSEEID, AssesseeId));
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter(ApplicationRegistration_DALC.PREMISEID, PremiseId));
                    // The month uses a literal $GSTMonthId name that must match the placeholder
                    // written in the CALL text on the next line.
                    UtilityManager.AddMySqlParameter(mySqlParameters, UtilityManager.CreateParameter("$GSTMonthId", MonthId));
                    ds = MYSqlHelper.ExecuteDataset(this, "Call sprocGETPURCHASE_GSTR3BVALIDATION(" + "$FYear,$PartyMasterType,$AssesseeId,$PremiseId,$GSTMonthId" + ")", mySqlParameters, ref webexception);
                }

            }
            catch (Exception ex)
            {
                // Errors are logged and swallowed, so the caller must check for an empty result or
                // the webexception to detect a failure.
                BrasatiaError.WriteLog(AppConstants.LOG_MESSAGE_FAIL);
                BrasatiaError.WriteException(ex.ToString());
            }

            return ds;
        }
        /// <summary>
        /// Gets the data for the Vendor Status tab
        /// </summary>
        /// <param name="AssesseeID"></param>
        /// <param name="PremiseId"></param>
        /// <param name="Fyear"></param>
        /// <param name="webexception"></param>
        /// <returns></returns>
        public DataSet GetVendorStatusData(long AssesseeID, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            // The empty DataSet is the result when the query throws before QueryResult returns.
            DataSet ds = new DataSet();
            // Recreated per call so the single BASEQUERY key can be added without a duplicate-key
            // exception.
            lstQuery = new Dictionary<string, string>();

            try
            {
                // Returns one row with four independent subquery counts for the same premise,
                // assessee and year, plus Scenario1Count computed as NotFiledCount minus
                // NotFiledVendors. Example: 15 register rows whose FilePeriod contains a pipe and
                // 4 distinct GSTINs give 11.
                lstQuery.Add(BaseGSTQuery.BASEQUERY, "select tempData.*, (NotFiledCount - NotFiledVendors) as Scenario1Count " +
                                                    "from(select " +
                                                    "(select Count(*) from B2B_Purchase_Register_Master where Premiseid = " + PremiseId +
                                                    " and AssesseeID = " + AssesseeID +
                                                    " and Financialyear =" + Fyear +
                                                    " and FilePeriod like '%|%') as NotFiledCount, " +
                                                    "(select Count(*) from b2b_gstr2bmaster where Premiseid = " + PremiseId +
                                                    " and AssesseeID = " + AssesseeID +
                                                    " and FinancialYear =" + Fyear +
                                                    " and Partytype = 2) as NotUploaded, " +
                                                    "(select Count(distinct B2BGstr2bMaster.GSTIN) from B2BGstr2bMaster where Premiseid = " + PremiseId +
                                                    " and AssesseeID = " + AssesseeID +
                                                    " and Financialyear =" + Fyear +
                                                    ") as NotFiledVendors, " +
                                                    "(select Count(*) from GSTR2B_PurchaseRegisterMaster where Premiseid = " + PremiseId +
                                                    " and AssesseeID = " + AssesseeID +
                                                    " and FinancialYear =" + Fyear +
                                                    " and  IsGstr2BReconcilation = 'N') as GSTR2BNotUploaded" +
                                                    ") as tempData;");
                // The ids and year are numbers written straight into the SQL text, so each
                // subquery filters on the same three values.
                ds = UtilityManager.QueryResult(this, lstQuery, ref webexception);
                BrasatiaError.WriteLog("GetMultiPurchaseRegisterMasterbyValue-end");
            }
            catch (Exception _Exception)
            {
                // Like the other methods, a failure is logged and the empty or partial ds is
                // returned instead of an exception.
                BrasatiaError.WriteLog(AppConstants.LOG_MESSAGE_FAIL);
                BrasatiaError.WriteException(_Exception.ToString());
            }

            return ds;
        }


        #endregion
    }
}
