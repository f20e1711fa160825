/*
 * Data-access methods that build consolidated purchase-register reports. Each query method picks a
 * SQL template by the application type and, depending on the method, by a month-range test, a
 * transaction type or a filter value, fills it with assessee, premise, year and month, and runs it
 * through ExecuteSelectQuery. The shared lstQuery field is replaced at the start of every call, so
 * it holds only the latest call's queries. GetCFSData and GetSnoData reduce the result to whether
 * the first table has rows. The annual method turns a month range into twelve month slots, calls a
 * stored procedure on MySQL only, then converts columns in the six returned tables to string.
 * Every method catches exceptions, logs them and returns its default value instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using BrasatiaException;
using GSTUtility;
using System.ServiceProcess;
using System.Data.SqlTypes;
using MySql.Data.MySqlClient;
using GSTDALC;
using GSTEntity;
using Oracle.ManagedDataAccess.Client;
using Ionic.Zip;
using Ziper = ICSharpCode.SharpZipLib;

namespace GSTDALC
{
    public partial class PurchageRegisterMaster_DALC : BaseDALC
    {
        #region "Methods"

        /// <summary>
        /// Returns the consolidated invoice list for one assessee, premise, year and month. Six
        /// templates are possible: the month test separates months after Months.March from the
        /// rest, the application type picks the GSTR2 or GSTR2SQl family, and for GSTR2 only,
        /// filtertype 0 selects the plain list while any other value selects the transit variant.
        /// On an exception it logs and returns whatever Dataset holds, which is the empty DataSet
        /// if ExecuteSelectQuery never returned.
        /// </summary>
        public DataSet GetInvoicelistCons(Int32 filtertype, double AsseseeId, double Premiseid, Int32 Fyear, Int32 Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            // Starts as an empty DataSet so callers get a non-null value even when the query
            // throws.
            DataSet Dataset = new DataSet();
            #region "Get InvoiceListCons- Consolidated Invoice"
            // A fresh dictionary keeps queries from an earlier call on this instance from being
            // run again. Reusing the old one would also make Add throw, because it rejects a key
            // that is already present.
            lstQuery = new Dictionary<string, string>();
            try
            {
                //GSTR2 And Ratewise ITC
                if (Monthid > (byte)Months.March)
                {
                    #region "MySQL"
                    // The GSTR2 branch, labelled MySQL, passes Constants.TableAlias as a ninth
                    // format argument, and the GSTR2SQl templates take only eight. If
                    // ApplicationDatatype is neither value, nothing is added and
                    // ExecuteSelectQuery receives an empty dictionary.
                    if (ApplicationRegistration_DALC.ApplicationDatatype == GSTEntity.ApplicationType.GSTR2)
                    {
                        if (filtertype == 0)
                        {
                            // The format arguments alternate a column text from AssesseOffset or
                            // DatabaseOffset with its value, so the template's placeholders must
                            // follow this order: assessee column and id, premise column and id,
                            // year column and year, month column and month, then the alias. The
                            // values are written into the SQL text itself.
                            lstQuery.Add(DAOSQL.GetPurchageRegistry_List_Query, string.Format(DAOSQL.GetPurchageRegistry_List_Cons, AssesseOffset.ShowAssesseeid_InQuery, AsseseeId, DatabaseOffset.ShowPremiseId_InQuery, Premiseid, DatabaseOffset.Fyearcode_InQuery, Fyear, DatabaseOffset.Monthid_InQuery, Monthid, Constants.TableAlias));
                        }
                        else
                        {
                            // Any nonzero filtertype, including negative values, selects this
                            // transit template.
                            lstQuery.Add(DAOSQL.GetPurchageRegistry_List_Query, string.Format(DAOSQL.GetPurchageRegistry_List_Cons_For_Transit, AssesseOffset.ShowAssesseeid_InQuery, AsseseeId, DatabaseOffset.ShowPremiseId_InQuery, Premiseid, DatabaseOffset.Fyearcode_InQuery, Fyear, DatabaseOffset.Monthid_InQuery, Monthid, Constants.TableAlias));
                        }
                    }

                    #endregion

                        #region "SQL server"
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == GSTEntity.ApplicationType.GSTR2SQl)
                    {
                        // SQL Server has one template here whatever filtertype is.
                        lstQuery.Add(DAOSQL.GetPurchageRegistry_List_Query, string.Format(DAOSQL.GetPurchageRegistry_List_Cons_SQL, AssesseOffset.ShowAssesseeid_InQuery, AsseseeId, DatabaseOffset.ShowPremiseId_InQuery, Premiseid, DatabaseOffset.Fyearcode_InQuery, Fyear, DatabaseOffset.Monthid_InQuery, Monthid));
                    }
                    #endregion
                }
                else
                {
                    #region "MySQL"
                    // Months up to and including Months.March use the For_Apr templates, with the
                    // same argument order as above.
                    if (ApplicationRegistration_DALC.ApplicationDatatype == GSTEntity.ApplicationType.GSTR2)
                    {
                        if (filtertype == 0)
                        {
                            // The For_Apr variant still receives Monthid, so the template filters
                            // on the month as given.
                            lstQuery.Add(DAOSQL.GetPurchageRegistry_List_Query, string.Format(DAOSQL.GetPurchageRegistry_List_Cons_For_Apr, AssesseOffset.ShowAssesseeid_InQuery, AsseseeId, DatabaseOffset.ShowPremiseId_InQuery, Premiseid, DatabaseOffset.Fyearcode_InQuery, Fyear, DatabaseOffset.Monthid_InQuery, Monthid, Constants.TableAlias));
                        }
                        else
                        {
                            lstQuery.Add(DAOSQL.GetPurchageRegistry_List_Query, string.Format(DAOSQL.GetPurchageRegistry_List_Cons_For_Apr_For_Transit, AssesseOffset.ShowAssesseeid_InQuery, AsseseeId, DatabaseOffset.ShowPremiseId_InQuery, Premiseid, DatabaseOffset.Fyearcode_InQuery, Fyear, DatabaseOffset.Monthid_InQuery, Monthid, Constants.TableAlias));
                        }
                    }

                    #endregion

                    #region "SQL server"

                    else if (ApplicationRegistration_DALC.ApplicationDatatype == GSTEntity.ApplicationType.GSTR2SQl)
                    {
                        // As in the branch above, the SQL Server template takes no alias and
                        // ignores filtertype.
                        lstQuery.Add(DAOSQL.GetPurchageRegistry_List_Query, string.Format(DAOSQL.GetPurchageRegistry_List_Cons_For_Apr_SQL, AssesseOffset.ShowAssesseeid_InQuery, AsseseeId, DatabaseOffset.ShowPremiseId_InQuery, Premiseid, DatabaseOffset.Fyearcode_InQuery, Fyear, DatabaseOffset.Monthid_InQuery, Monthid));
                    }

                    #endregion
                }

                // Each dictionary key names a query and its value is the finished SQL text.
                Dataset = ExecuteSelectQuery(lstQuery, ref webexception);


                // This success line is written whenever ExecuteSelectQuery returns without
                // throwing, even if it reported a problem through webexception.
                Log.writeLog(BrasatiaError, ConstantMessages.Dbquerysuccess);
            }
            catch (Exception exp)
            {

                // Two entries are logged: a generic database-error message, then the stringified
                // exception with its details.
                Log.writeLog(BrasatiaError, ConstantMessages.Dberror);

                Log.writeError(BrasatiaError, ExceptionUtility.StringifyException(exp));
            }

            return Dataset;
            #endregion
        }

        /// <summary>
        /// Uses the same month and application-type selection as GetInvoicelistCons, but with no
        /// filtertype and no table alias, so every ratewise template takes eight arguments.
        /// </summary>
        public DataSet GetInvoicelistConsRatewise(double AsseseeId, double Premiseid, Int32 Fyear, Int32 Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet Dataset = new DataSet();
            #region "Get InvoiceListCons- Consolidated Invoice"
            lstQuery = new Dictionary<string, string>();
            try
            {
                // Months after Months.March take the plain ratewise templates, and the rest take
                // the For_Apr ones.
                if (Monthid > (byte)Months.March)
                {
                    #region "MySQL"
                    if (ApplicationRegistration_DALC.ApplicationDatatype == GSTEntity.ApplicationType.GSTR2)
                    {
                        lstQuery.Add(DAOSQL.GetPurchageRegistryRatewises_List_Query, string.Format(DAOSQL.GetPurchageRegistryRatewises_List_Cons, AssesseOffset.ShowAssesseeid_InQuery, AsseseeId, DatabaseOffset.ShowPremiseId_InQuery, Premiseid, DatabaseOffset.Fyearcode_InQuery, Fyear, DatabaseOffset.Monthid_InQuery, Monthid));
                    }

                    #endregion

                    #region "SQL server"
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == GSTEntity.ApplicationType.GSTR2SQl)
                    {
                        lstQuery.Add(DAOSQL.GetPurchageRegistryRatewises_List_Query, string.Format(DAOSQL.GetPurchageRegistryRatewises_List_Cons_SQL, AssesseOffset.ShowAssesseeid_InQuery, AsseseeId, DatabaseOffset.ShowPremiseId_InQuery, Premiseid, DatabaseOffset.Fyearcode_InQuery, Fyear, DatabaseOffset.Monthid_InQuery, Monthid));
                    }
                    #endregion
                }
                else
                {
                    #region "MySQL"
                    if (ApplicationRegistration_DALC.ApplicationDatatype == GSTEntity.ApplicationType.GSTR2)
                    {
                        lstQuery.Add(DAOSQL.GetPurchageRegistryRatewises_List_Query, string.Format(DAOSQL.GetPurchageRegistryRatewises_List_Cons_For_Apr ,AssesseOffset.ShowAssesseeid_InQuery, AsseseeId, DatabaseOffset.ShowPremiseId_InQuery, Premiseid, DatabaseOffset.Fyearcode_InQuery, Fyear, DatabaseOffset.Monthid_InQuery, Monthid));
                    }

                    #endregion

                    #region "SQL server"

                    else if (ApplicationRegistration_DALC.ApplicationDatatype == GSTEntity.ApplicationType.GSTR2SQl)
                    {
                        lstQuery.Add(DAOSQL.GetPurchageRegistryRatewises_List_Query, string.Format(DAOSQL.GetPurchageRegistryRatewises_List_Cons_For_Apr_SQL, AssesseOffset.ShowAssesseeid_InQuery, AsseseeId, DatabaseOffset.ShowPremiseId_InQuery, Premiseid, DatabaseOffset.Fyearcode_InQuery, Fyear, DatabaseOffset.Monthid_InQuery, Monthid));
                    }

                    #endregion
                }

                // As in GetInvoicelistCons, an ApplicationDatatype matching neither branch leaves
                // lstQuery empty when it reaches this call.
                Dataset = ExecuteSelectQuery(lstQuery, ref webexception);


                Log.writeLog(BrasatiaError, ConstantMessages.Dbquerysuccess);
            }
            catch (Exception exp)
            {
                Log.writeLog(BrasatiaError, ConstantMessages.Dberror);

                Log.writeError(BrasatiaError, ExceptionUtility.StringifyException(exp));
            }

            return Dataset;
            #endregion
        }
        /// <summary>
        /// Fetches the B2B ITC eligibility list for one month. Unlike the two list methods above,
        /// there is no month-range test, so one template per application type is used.
        /// </summary>
        public DataSet GetB2B_EligibilityITC(double AsseseeId, double Premiseid, Int32 Fyear, Int32 Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet Dataset = new DataSet();
            #region "Get B2B Eligibility ITC"
            lstQuery = new Dictionary<string, string>();
            try
            {

                #region "MySQL"
                if (ApplicationRegistration_DALC.ApplicationDatatype == GSTEntity.ApplicationType.GSTR2)
                {
                    // Only the GSTR2 template receives TableAlias as its last argument.
                    lstQuery.Add(DAOSQL.GetB2B_EligibilityITC_Query, string.Format(DAOSQL.GetB2B_EligibilityITC_List, AssesseOffset.ShowAssesseeid_InQuery, AsseseeId, DatabaseOffset.ShowPremiseId_InQuery, Premiseid, DatabaseOffset.Fyearcode_InQuery, Fyear, DatabaseOffset.Monthid_InQuery, Monthid, Constants.TableAlias));
                }
                #endregion

                #region "SQL server"
                else if (ApplicationRegistration_DALC.ApplicationDatatype == GSTEntity.ApplicationType.GSTR2SQl)
                {

                    lstQuery.Add(DAOSQL.GetB2B_EligibilityITC_Query, string.Format(DAOSQL.GetB2B_EligibilityITC_List_SQL, AssesseOffset.ShowAssesseeid_InQuery, AsseseeId, DatabaseOffset.ShowPremiseId_InQuery, Premiseid, DatabaseOffset.Fyearcode_InQuery, Fyear, DatabaseOffset.Monthid_InQuery, Monthid));
                }
                #endregion


                Dataset = ExecuteSelectQuery(lstQuery, ref webexception);



                Log.writeLog(BrasatiaError, ConstantMessages.Dbquerysuccess);
            }
            catch (Exception exp)
            {

                Log.writeLog(BrasatiaError, ConstantMessages.Dberror);

                Log.writeError(BrasatiaError, ExceptionUtility.StringifyException(exp));
            }

            return Dataset;
            #endregion
        }
        /// <summary>
        /// Reports whether any row exists for the given month, year, assessee and premise, using
        /// the template chosen by application type and transaction type (Purchase or Sales). It
        /// returns false when no row exists, when the query throws, or when the first table cannot
        /// be read.
        /// </summary>
        public bool GetCFSData(Int64 Assesseeid, Int64 PremiseId, Int32 Fyear, Int32 MonthId, GSTUtility.TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet Dataset = new DataSet();
            // result stays false unless the row check below succeeds, and the catch leaves it
            // false.
            bool result = false;
            #region "Get CFS data"
            lstQuery = new Dictionary<string, string>();
            try
            {
                #region "MySQL"
                if (ApplicationRegistration_DALC.ApplicationDatatype == GSTEntity.ApplicationType.GSTR2)
                {
                    // A TransactionType other than Purchase or Sales adds no query.
                    if (obj_TransactionType == GSTUtility.TransactionType.Purchase)
                    {
                        // The argument order differs from the list methods: the month pair comes
                        // first, then year, assessee and premise. The MySQL Purchase template
                        // alone takes ShowBalanceBnNOTNULLITC_SALEBILLID_InQuery as a ninth
                        // argument.
                        lstQuery.Add(DAOSQL.GetCFSData_List_Query, string.Format(GSTDALC.DAOSQL.GetPurchageRegistry_GetCFSData_ListQuery, DatabaseOffset.Monthid_InQuery, MonthId, DatabaseOffset.Fyearcode_InQuery, Fyear, AssesseOffset.ShowAssesseeid_InQuery, Assesseeid, DatabaseOffset.ShowPremiseId_InQuery, PremiseId, DatabaseOffset.ShowBalanceBnNOTNULLITC_SALEBILLID_InQuery));
                    }
                    else if (obj_TransactionType == GSTUtility.TransactionType.Sales)
                    {
                        // Sales uses the ListQuery1 template with eight arguments in the same
                        // order.
                        lstQuery.Add(DAOSQL.GetCFSData_List_Query, string.Format(GSTDALC.DAOSQL.GetPurchageRegistry_GetCFSData_ListQuery1, DatabaseOffset.Monthid_InQuery, MonthId, DatabaseOffset.Fyearcode_InQuery, Fyear, AssesseOffset.ShowAssesseeid_InQuery, Assesseeid, DatabaseOffset.ShowPremiseId_InQuery, PremiseId));
                    }
                }
                #endregion

                #region "SQL server"
                else if (ApplicationRegistration_DALC.ApplicationDatatype == GSTEntity.ApplicationType.GSTR2SQl)
                {
                    if (obj_TransactionType == GSTUtility.TransactionType.Purchase)
                    {
                        // The GSTR2SQl Purchase template takes the same eight arguments, without
                        // the balance column text.
                        lstQuery.Add(DAOSQL.GetCFSData_List_Query, string.Format(GSTDALC.DAOSQL.GetPurchageRegistry_GetCFSData_ListQuery_SQL, DatabaseOffset.Monthid_InQuery, MonthId, DatabaseOffset.Fyearcode_InQuery, Fyear, AssesseOffset.ShowAssesseeid_InQuery, Assesseeid, DatabaseOffset.ShowPremiseId_InQuery, PremiseId));
                    }
                    else if (obj_TransactionType == GSTUtility.TransactionType.Sales)
                    {
                        lstQuery.Add(DAOSQL.GetCFSData_List_Query, string.Format(GSTDALC.DAOSQL.GetPurchageRegistry_GetCFSData_ListQuery1_SQL, DatabaseOffset.Monthid_InQuery, MonthId, DatabaseOffset.Fyearcode_InQuery, Fyear, AssesseOffset.ShowAssesseeid_InQuery, Assesseeid, DatabaseOffset.ShowPremiseId_InQuery, PremiseId));
                    }
                }
                #endregion

                Dataset = ExecuteSelectQuery(lstQuery, ref webexception);



                Log.writeLog(BrasatiaError, ConstantMessages.Dbquerysuccess);
                // Rows.Count is an int, so rounding its decimal form leaves it unchanged, and the
                // test is a plain count compared with Symbol.ZERO. If the DataSet has no tables,
                // Tables[0] throws and the catch makes the method return false.
                if (System.Math.Round(Convert.ToDecimal(Dataset.Tables[0].Rows.Count)) > (byte)Symbol.ZERO)
                {
                    // Assigns and returns in one step, after the success line above has already
                    // been logged.
                    return result = true;
                }
            }
            catch (Exception exp)
            {

                Log.writeLog(BrasatiaError, ConstantMessages.Dberror);

                Log.writeError(BrasatiaError, ExceptionUtility.StringifyException(exp));
            }

            return result;
            #endregion
        }
        /// <summary>
        /// Works like GetCFSData but against the SNo templates, and the transaction type is tested
        /// before the application type. For Sales only a GSTR2 template exists, so Sales under
        /// GSTR2SQl reaches ExecuteSelectQuery with an empty dictionary.
        /// </summary>
        public bool GetSnoData(Int64 Assesseeid, Int64 PremiseId, Int32 Fyear, Int32 MonthId, GSTUtility.TransactionType obj_TransactionType, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet Dataset = new DataSet();
            bool result = false;
            #region "Get SNO data"
            lstQuery = new Dictionary<string, string>();
            try
            {
                if (obj_TransactionType == GSTUtility.TransactionType.Purchase)
                {
                    #region "MySQL"
                    if (ApplicationRegistration_DALC.ApplicationDatatype == GSTEntity.ApplicationType.GSTR2)
                    {
                        // Uses the same argument order as the CFS templates: month, year,
                        // assessee, premise.
                        lstQuery.Add(DAOSQL.GetSNO_List_Query, string.Format(GSTDALC.DAOSQL.GetPurchageRegistry_GetSNoData_ListQuery, DatabaseOffset.Monthid_InQuery, MonthId, DatabaseOffset.Fyearcode_InQuery, Fyear, AssesseOffset.ShowAssesseeid_InQuery, Assesseeid, DatabaseOffset.ShowPremiseId_InQuery, PremiseId));
                    }

                    #endregion

                    #region "SQL server"
                    else if (ApplicationRegistration_DALC.ApplicationDatatype == GSTEntity.ApplicationType.GSTR2SQl)
                    {
                        lstQuery.Add(DAOSQL.GetSNO_List_Query, string.Format(GSTDALC.DAOSQL.GetPurchageRegistry_GetSNoData_ListQuery_SQL, DatabaseOffset.Monthid_InQuery, MonthId, DatabaseOffset.Fyearcode_InQuery, Fyear, AssesseOffset.ShowAssesseeid_InQuery, Assesseeid, DatabaseOffset.ShowPremiseId_InQuery, PremiseId));
                    }
                    #endregion
                }
                else if (obj_TransactionType == GSTUtility.TransactionType.Sales)
                {
                    #region "MySQL"
                    if (ApplicationRegistration_DALC.ApplicationDatatype == GSTEntity.ApplicationType.GSTR2)
                    {
                        lstQuery.Add(DAOSQL.GetSNO_List_Query, string.Format(GSTDALC.DAOSQL.GetPurchageRegistry_GetSNoData_ListQuery1, DatabaseOffset.Monthid_InQuery, MonthId, DatabaseOffset.Fyearcode_InQuery, Fyear, AssesseOffset.ShowAssesseeid_InQuery, Assesseeid, DatabaseOffset.ShowPremiseId_InQuery, PremiseId));
                    }

                    #endregion
                }
                Dataset = ExecuteSelectQuery(lstQuery, ref webexception);


                Log.writeLog(BrasatiaError, ConstantMessages.Dbquerysuccess);
                // The same row-count test as in GetCFSData decides the result.
                if (System.Math.Round(Convert.ToDecimal(Dataset.Tables[0].Rows.Count)) > (byte)Symbol.ZERO)
                {
                    return result = true;
                }
            }
            catch (Exception exp)
            {

                Log.writeLog(BrasatiaError, ConstantMessages.Dberror);

                Log.writeError(BrasatiaError, ExceptionUtility.StringifyException(exp));
            }

            return result;
            #endregion
        }
        /// <summary>
        /// Runs two queries in one call: the full B2B summary list and the ITC query below it.
        /// There is no application-type test, so both templates are used for either database type.
        /// </summary>
        public DataSet Get_B2BalldataforSummary(double AsseseeId, double Premiseid, Int32 Fyear, Int32 Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet Dataset = new DataSet();
            #region "Get InvoiceListCons- Consolidated Invoice"
            lstQuery = new Dictionary<string, string>();
            try
            {
                // The first query formats eight arguments, and the second adds
                // Constants.TableAlias as a ninth.
                lstQuery.Add(DAOSQL.GetALLForSummaryB_List_Query, string.Format(DAOSQL.GetALLForSummaryB_List_Cons, AssesseOffset.ShowAssesseeid_InQuery, AsseseeId, DatabaseOffset.ShowPremiseId_InQuery, Premiseid, DatabaseOffset.Fyearcode_InQuery, Fyear, DatabaseOffset.Monthid_InQuery, Monthid));
                //Query for getting ITC Availablity is NO
                lstQuery.Add(DAOSQL.GetALLForSummaryB_ITCNO_List_Query, string.Format(DAOSQL.GetALLForSummaryB_ITCNO_Cons, AssesseOffset.ShowAssesseeid_InQuery, AsseseeId, DatabaseOffset.ShowPremiseId_InQuery, Premiseid, DatabaseOffset.Fyearcode_InQuery, Fyear, DatabaseOffset.Monthid_InQuery, Monthid, Constants.TableAlias));

                // Both dictionary entries go to a single ExecuteSelectQuery call, and that method
                // decides how they map to tables in the returned DataSet.
                Dataset = ExecuteSelectQuery(lstQuery, ref webexception);


                Log.writeLog(BrasatiaError, ConstantMessages.Dbquerysuccess);
            }
            catch (Exception exp)
            {

                Log.writeLog(BrasatiaError, ConstantMessages.Dberror);

                Log.writeError(BrasatiaError, ExceptionUtility.StringifyException(exp));
            }

            return Dataset;
            #endregion
        }

        /// <summary>
        /// Gets annual GSTR2A data for a month range through a stored procedure. It first turns
        /// MonthFrom and MonthTo into twelve month slots, each holding either a selected counter
        /// value or zero. These are passed as Monthval1 to Monthval12, and then named columns of
        /// the six returned tables are converted to string.
        /// </summary>
        public DataSet GetGSTR2ADataAnnualy(Int64 AssesseeId, Int64 PremiseId, int Fyear, int MonthFrom, int MonthTo, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet Dataset = new DataSet();


            // FirstMonth, SecondMonth and thirdmonth feed Monthval1 to Monthval3 and match the
            // Month.Jan, Feb and Mar cases. fourthmonth through twlemonth feed Monthval4 to
            // Monthval12 and match Apr through Dec. Any slot whose case is never hit stays 0.
            int FirstMonth = 0;
            int SecondMonth = 0;
            int thirdmonth = 0;
            int fourthmonth = 0;
            int fifthmonth = 0;
            int sixthmonth = 0;
            int seventhmonth = 0;
            int eightmonth = 0;
            int ninemonth = 0;
            int tenthmonth = 0;
            int eleventmonth = 0;
            int twlemonth = 0;
            // Only a MonthFrom above Symbol.ZERO and below Months.June takes this path, which can
            // fill both groups of slots. Any other MonthFrom, including zero or negative, goes to
            // the else branch and can fill only the Jan–Mar slots.
            if (MonthFrom > (byte)Symbol.ZERO && MonthFrom < (byte)Months.June)
            {
                // This one MonthTo test sets both the bound of the first loop here and whether the
                // Jan–Mar pass below runs.
                if (MonthTo < (byte)Months.June)
                {
                    // When MonthTo is before June, this loop runs up to December rather than
                    // to MonthTo. The later-month slots are then filled through that bound,
                    // whatever MonthTo is.
                    for (int i = MonthFrom; i <= (int)Month.Dec + (byte)Symbol.ONE; i += (byte)Symbol.ONE)
                    {
                        // Each slot receives the counter i for which i minus Symbol.ONE equals
                        // that case's Month member, so the stored value is the counter, not the
                        // enum member.
                        switch (i - (byte)Symbol.ONE)
                        {
                            case (int)Month.Apr:
                                fourthmonth = i;
                                break;
                            case (int)Month.May:
                                fifthmonth = i;
                                break;
                            case (int)Month.Jun:
                                sixthmonth = i;
                                break;
                            case (int)Month.Jul:
                                seventhmonth = i;
                                break;
                            case (int)Month.Aug:
                                eightmonth = i;
                                break;
                            case (int)Month.Sep:
                                ninemonth = i;
                                break;
                            case (int)Month.Oct:
                                tenthmonth = i;
                                break;
                            case (int)Month.Nov:
                                eleventmonth = i;
                                break;
                            case (int)Month.Dec:
                                twlemonth = i;
                                break;
                            default:
                                break;
                        }
                    }

                }
                else
                {

                    // When MonthTo is at or after Months.June, the loop stops at MonthTo and the
                    // Jan–Mar pass below is skipped. For example, MonthFrom before June with
                    // MonthTo after it fills only the Apr–Dec slots the counter reaches, and
                    // Monthval1 to Monthval3 stay 0.
                    for (int i = MonthFrom; i <= MonthTo; i += (byte)Symbol.ONE)
                    {
                        switch (i - (byte)Symbol.ONE)
                        {
                            case (int)Month.Apr:
                                fourthmonth = i;
                                break;
                            case (int)Month.May:
                                fifthmonth = i;
                                break;
                            case (int)Month.Jun:
                                sixthmonth = i;
                                break;
                            case (int)Month.Jul:
                                seventhmonth = i;
                                break;
                            case (int)Month.Aug:
                                eightmonth = i;
                                break;
                            case (int)Month.Sep:
                                ninemonth = i;
                                break;
                            case (int)Month.Oct:
                                tenthmonth = i;
                                break;
                            case (int)Month.Nov:
                                eleventmonth = i;
                                break;
                            case (int)Month.Dec:
                                twlemonth = i;
                                break;
                            default:
                                break;
                        }
                    }
                }
                if (MonthTo < (byte)Months.June)
                {
                    // This second pass starts at ONE and uses the same offset of ONE as above,
                    // so a counter lands on the Jan, Feb and Mar cases under the same mapping.
                    // It runs from January through MonthTo.
                    for (int i = (byte)Symbol.ONE; i <= MonthTo; i += (byte)Symbol.ONE)
                    {
                        switch (i - (byte)Symbol.ONE)
                        {
                            case (int)Month.Jan:
                                FirstMonth = i;
                                break;
                            case (int)Month.Feb:
                                SecondMonth = i;
                                break;
                            case (int)Month.Mar:
                                thirdmonth = i;
                                break;
                            default:
                                break;
                        }
                    }
                }
            }
            else
            {
                // Here the counter runs from MonthFrom to MonthTo, but only the Jan, Feb and Mar
                // cases are listed, so the Apr–Dec slots stay 0 on this path whatever the range.
                // If MonthTo is below MonthFrom the loop does not run and all twelve slots stay 0.
                for (int i = MonthFrom; i <= MonthTo; i += (byte)Symbol.ONE)
                {
                    switch (i - (byte)Symbol.ONE)
                    {
                        case (int)Month.Jan:
                            FirstMonth = i;
                            break;
                        case (int)Month.Feb:
                            SecondMonth = i;
                            break;
                        case (int)Month.Mar:
                            thirdmonth = i;
                            break;
                        default:
                            break;
                    }
                }
            }
            #region "Get Data list"
            // The slots are computed outside the try, so only the procedure call and the table
            // handling below are covered by the catch.
            try
            {
                //GSTR2 Consolidate sp call
                if (AppDatabasetype == DatabaseType.MYSQL)
                {
                    // The stored procedure runs only when AppDatabasetype is MYSQL; otherwise
                    // Dataset stays the empty DataSet created above.
                    List<MySqlParameter> prm = new List<MySqlParameter>();
                    prm.Add(new MySqlParameter("Fyearcode", Fyear));
                    prm.Add(new MySqlParameter("Assesseeid", AssesseeId));
                    prm.Add(new MySqlParameter("Premiseid", PremiseId));
                    // TransactionId comes from ApplicationRegistration_DALC.GlobalPartyMasterType
                    // cast to int, not from an argument of this method.
                    prm.Add(new MySqlParameter("TransactionId", (int)ApplicationRegistration_DALC.GlobalPartyMasterType));
                    prm.Add(new MySqlParameter("Monthval1", FirstMonth));
                    prm.Add(new MySqlParameter("Monthval2", SecondMonth));
                    prm.Add(new MySqlParameter("Monthval3", thirdmonth));
                    prm.Add(new MySqlParameter("Monthval4", fourthmonth));
                    prm.Add(new MySqlParameter("Monthval5", fifthmonth));
                    prm.Add(new MySqlParameter("Monthval6", sixthmonth));
                    prm.Add(new MySqlParameter("Monthval7", seventhmonth));
                    prm.Add(new MySqlParameter("Monthval8", eightmonth));
                    prm.Add(new MySqlParameter("Monthval9", ninemonth));
                    prm.Add(new MySqlParameter("Monthval10", tenthmonth));
                    prm.Add(new MySqlParameter("Monthval11", eleventmonth));
                    prm.Add(new MySqlParameter("Monthval12", twlemonth));

                    Dataset = ExecuteSP(procedureConstant.GetGSTR2ADatAnnually, prm, ref webexception);
                }
                else
                {
                    //Not Applicable for SQL server due to diff behaviol of Stored procedure param binding
                }

                // The post-processing expects at least six tables in a fixed order: Monthid in the
                // first, then Assesseeid, PremiseId, ByDate, CreatedOn and UpdatedOn. Indexing
                // DataTableCollection past its end throws, so with fewer tables, as with the empty
                // DataSet on non-MySQL, the catch logs the error and any tables already converted
                // stay converted.
                if (Dataset != null)
                {
                    // count starts at Symbol.ZERO and is advanced by Symbol.ONE before each
                    // following table, walking the six tables in order.
                    int count = (byte)Symbol.ZERO;
                    if (Dataset.Tables[count] != null)
                    {
                        // The result of Controler.ConvertColumnToString is not assigned back, so
                        // the conversion reaches the caller only through the table object held in
                        // Dataset.
                        Controler.ConvertColumnToString(Dataset.Tables[count], DatabaseColumn.Monthid);
                    }
                    else
                    {
                        Log.writeLog(BrasatiaError, ConstantMessages.Dberror);
                    }

                    count = count + (byte)Symbol.ONE;
                    if (Dataset.Tables[count] != null)
                    {
                        Controler.ConvertColumnToString(Dataset.Tables[count], DatabaseColumn.Assesseeid);
                    }
                    else
                    {
                        Log.writeLog(BrasatiaError, ConstantMessages.Dberror);
                    }

                    count = count + (byte)Symbol.ONE;
                    if (Dataset.Tables[count] != null)
                    {
                        Controler.ConvertColumnToString(Dataset.Tables[count], DatabaseColumn.PremiseId);
                    }
                    else
                    {
                        Log.writeLog(BrasatiaError, ConstantMessages.Dberror);
                    }

                    count = count + (byte)Symbol.ONE;
                    if (Dataset.Tables[count] != null)
                    {
                        Controler.ConvertColumnToString(Dataset.Tables[count], DatabaseColumn.ByDate);
                    }
                    else
                    {
                        Log.writeLog(BrasatiaError, ConstantMessages.Dberror);
                    }

                    count = count + (byte)Symbol.ONE;
                    if (Dataset.Tables[count] != null)
                    {
                        Controler.ConvertColumnToString(Dataset.Tables[count], DatabaseColumn.CreatedOn);
                    }
                    else
                    {
                        Log.writeLog(BrasatiaError, ConstantMessages.Dberror);
                    }

                    count = count + (byte)Symbol.ONE;
                    if (Dataset.Tables[count] != null)
                    {
                        Controler.ConvertColumnToString(Dataset.Tables[count], DatabaseColumn.UpdatedOn);
                    }
                    else
                    {
                        Log.writeLog(BrasatiaError, ConstantMessages.Dberror);
                    }
                }
            }
            catch (Exception exp)
            {
                Log.writeLog(BrasatiaError, ConstantMessages.Dberror);
                Log.writeError(BrasatiaError, ExceptionUtility.StringifyException(exp));
            }
            #endregion
            // Returned even after a caught exception, so callers may get an empty DataSet or one
            // whose tables were only partly converted.
            return Dataset;
        }
        #endregion
    }
}
