/*
 * Builds filter fragments for party-list queries and passes them to the inherited
 * GetDataBySQLProc, which returns the rows as a DataSet. Each public method creates a new
 * requestParams dictionary holding one "SSSQuery" entry. Most methods choose its text from the
 * static ApplicationRegistration_DALC.GlobalPartyMasterType and GlobalPartyLevel settings and
 * paste the assessee and premise ids into it as text. Any exception is caught and logged through
 * both arrayLogWriter and LogWriter, and the method then returns whatever DataSet it holds, so
 * callers get a DataSet rather than an exception. The only state the methods share is the
 * requestParams field, which every call replaces, so no call order is needed.
 */
using GSTEntity;
using GSTUtility;
using MySql.Data.MySqlClient;
using System;
using System.Data;
using WebGSTUtil;
using BrasatiaException;

namespace GSTDALC
{
    public partial class PartyMaster_DALC : BaseDALC
    {

        /// <summary>
        /// Passes the application object to BaseDALC and does nothing else.
        /// </summary>
        public PartyMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        /// <summary>
        /// Holds the parameters for the call in progress. Every method assigns a new dictionary
        /// before adding to it, so one call never sees another call's "SSSQuery" entry.
        /// </summary>
        System.Collections.Generic.Dictionary<string, string> requestParams;

        /// <summary>
        /// Returns party rows filtered by the global party settings. ALL gives no filter.
        /// BY_ASSESSEE filters on the assessee. BY_PREMISE, and any other level, filters on both
        /// assessee and premise.
        /// </summary>
        public DataSet GetDataPartylist(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Starts as an empty DataSet and is returned unchanged if anything throws before
            // GetDataBySQLProc returns.
            DataSet dataset = new DataSet();
            // A new dictionary is required because Dictionary.Add throws on a duplicate key, and
            // the previous call's "SSSQuery" entry would otherwise still be there.
            requestParams = new System.Collections.Generic.Dictionary<string, string>();
            
            try
            {
                // For AUTHENTICATED parties the filter compares ASSESSEE_ID and PREMISE_ID columns
                // directly; the other branch filters through the PMC alias instead.
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.AUTHENTICATED)
                {
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        // An empty fragment means no filter, so Assesseeid and PremiseId are
                        // ignored at this level.
                        case PartyLevel.ALL:
                            requestParams.Add("SSSQuery", "");
                            break;
                        case PartyLevel.BY_ASSESSEE:
                            // The double is turned into text with ToString, so a whole value
                            // prints without decimals: Assesseeid 12 gives " where ASSESSEE_ID =
                            // 12".
                            requestParams.Add("SSSQuery", " where ASSESSEE_ID = " + Assesseeid);
                            break;
                        case PartyLevel.BY_PREMISE:
                        // Any level value not listed above falls through to the premise filter,
                        // the narrowest of the three.
                        default:
                            requestParams.Add("SSSQuery", " where ASSESSEE_ID = " + Assesseeid + " and PREMISE_ID = " + PremiseId);
                            break;
                    }
                }
                else
                {
                    // Outside AUTHENTICATED mode, Assesseeid is matched against PMC.COMPANY_ID,
                    // and PMC.ASSESSEE_ID is tied to an unqualified ASSESSEE_ID column, linking
                    // the two row sources.
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case PartyLevel.ALL:
                            requestParams.Add("SSSQuery", "");
                            break;
                        case PartyLevel.BY_ASSESSEE:
                            // With Assesseeid 7 this gives " where PMC.COMPANY_ID = 7 and
                            // PMC.ASSESSEE_ID = ASSESSEE_ID".
                            requestParams.Add("SSSQuery", " where PMC.COMPANY_ID = " + Assesseeid + " and PMC.ASSESSEE_ID = ASSESSEE_ID");
                            break;
                        case PartyLevel.BY_PREMISE:
                        default:
                            requestParams.Add("SSSQuery", " where PMC.COMPANY_ID = " + Assesseeid + " and PMC.ASSESSEE_ID = ASSESSEE_ID and PREMISE_ID = " + PremiseId);
                            break;
                    }
                }

                // The webexception reference is passed straight through, so whatever
                // GetDataBySQLProc records there reaches the caller.
                dataset = GetDataBySQLProc(requestParams, ref webexception);
                // The data-arrived entry is written only when GetDataBySQLProc returns without
                // throwing.
                arrayLogWriter.push(BrasatiaError, Constants.DB_DATA_ARRIVED);

            }
            catch (Exception ex)
            {
                // Failures are logged twice, as a short FaildToGet entry and as the formatted
                // exception, and are then swallowed, so the method still returns normally.
                arrayLogWriter.push(BrasatiaError, Constants.FaildToGet);
                LogWriter.CatchException(BrasatiaError, exceptionFormat.FormatException(ex));
            }
            return dataset;
        }


        /// <summary>
        /// Returns party rows for one assessee and premise, joined on LOB_ID with the lm alias. It
        /// ignores GlobalPartyLevel and runs only in AUTHENTICATED mode.
        /// </summary>
        public DataSet GetDataPartylistMerge(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataset = new DataSet();
           requestParams = new System.Collections.Generic.Dictionary<string, string>();

            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.AUTHENTICATED)
                {
                    // The fragment has no leading "where", so it is a bare condition. It compares
                    // pmc.LOB_ID with lm.LOB_ID alongside the two id filters.
                    requestParams.Add("SSSQuery", " pmc.ASSESSEE_ID = " + Assesseeid + " and pmc.PREMISE_ID = " + PremiseId + " and pmc.LOB_ID = lm.LOB_ID");
                    dataset = GetDataBySQLProc(requestParams, ref webexception);
                    arrayLogWriter.push(BrasatiaError, Constants.DB_DATA_ARRIVED);
                }     

            }
            catch (Exception ex)
            {
                arrayLogWriter.push(BrasatiaError, Constants.FaildToGet);
                LogWriter.CatchException(BrasatiaError, exceptionFormat.FormatException(ex));
            }
            // In non-AUTHENTICATED mode no query runs at all, and the empty DataSet from the start
            // is returned.
            return dataset;
        }

        /// <summary>
        /// Lists pmc rows grouped by token_number, leaving out parties already registered in
        /// party_master_child for the same assessee or premise. It runs only in AUTHENTICATED mode;
        /// otherwise an empty DataSet is returned.
        /// </summary>
        public DataSet GetDataPartylistDAL_MergeRegister(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataset = new DataSet();
            requestParams = new System.Collections.Generic.Dictionary<string, string>();

            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.AUTHENTICATED)
                {
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case PartyLevel.ALL:
                            // With no filter, every row is grouped, giving one row per
                            // pmc.token_number.
                            requestParams.Add("SSSQuery", " group by pmc.token_number ");
                            break;
                        case PartyLevel.BY_ASSESSEE:
                            // The NOT IN subquery drops any pmc row whose party_id appears in
                            // party_master_child for this same assessee. For example, Assesseeid 5
                            // keeps only parties with no child row for assessee 5.
                            requestParams.Add("SSSQuery", " where pmc.ASSESSEE_ID = " + Assesseeid + " and pmc.party_id not in (select party_id from party_master_child where assessee_id = " + Assesseeid + ") group by pmc.token_number");
                            break;
                        case PartyLevel.BY_PREMISE:
                        default:
                            // This level filters on PremiseId alone; Assesseeid plays no part in
                            // this fragment.
                            requestParams.Add("SSSQuery", " where pmc.premise_id= " + PremiseId + " and  pmc.party_id not in (select party_id from party_master_child where premise_id = " + PremiseId + ") group by pmc.token_number");
                            break;
                    }
                    dataset = GetDataBySQLProc(requestParams, ref webexception);
                    arrayLogWriter.push(BrasatiaError, Constants.DB_DATA_ARRIVED);
                }

            }
            catch (Exception ex)
            {
                arrayLogWriter.push(BrasatiaError, Constants.FaildToGet);
                LogWriter.CatchException(BrasatiaError, exceptionFormat.FormatException(ex));
            }
            return dataset;
        }
        /// <summary>
        /// Builds exactly the same fragments as GetDataPartylist for every mode and level. Any
        /// difference in the rows returned lies outside this method.
        /// </summary>
        public DataSet GetDataPartylist_onlyid_tin_name(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataset = new DataSet();
           requestParams = new System.Collections.Generic.Dictionary<string, string>();
         
            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.AUTHENTICATED)
                {
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case PartyLevel.ALL:
                            requestParams.Add("SSSQuery", "");
                            break;
                        case PartyLevel.BY_ASSESSEE:
                            requestParams.Add("SSSQuery", " where ASSESSEE_ID = " + Assesseeid);
                            break;
                        case PartyLevel.BY_PREMISE:
                        default:
                            requestParams.Add("SSSQuery", " where ASSESSEE_ID = " + Assesseeid + " and PREMISE_ID = " + PremiseId);
                            break;
                    }
                }
                else
                {
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case PartyLevel.ALL:
                            requestParams.Add("SSSQuery", "");
                            break;
                        case PartyLevel.BY_ASSESSEE:
                            requestParams.Add("SSSQuery", " where PMC.COMPANY_ID = " + Assesseeid + " and PMC.ASSESSEE_ID = ASSESSEE_ID");
                            break;
                        case PartyLevel.BY_PREMISE:
                        default:
                            requestParams.Add("SSSQuery", " where PMC.COMPANY_ID = " + Assesseeid + " and PMC.ASSESSEE_ID = ASSESSEE_ID and PREMISE_ID = " + PremiseId);
                            break;
                    }
                }

                // As in GetDataPartylist, the failure path leaves the empty DataSet to be
                // returned.
                dataset = GetDataBySQLProc(requestParams, ref webexception);
                arrayLogWriter.push(BrasatiaError, Constants.DB_DATA_ARRIVED);

            }
            catch (Exception ex)
            {
                arrayLogWriter.push(BrasatiaError, Constants.FaildToGet);
                LogWriter.CatchException(BrasatiaError, exceptionFormat.FormatException(ex));
            }
            return dataset;
        }


        /// <summary>
        /// Returns raw GSTR-2A parties whose transaction date falls in one fiscal year. It joins
        /// two parts with UNION ALL: parties mapped in party_master_child for this assessee and
        /// premise, and parties that are not. It ignores GlobalPartyMasterType and
        /// GlobalPartyLevel.
        /// </summary>
        public DataSet GetDataPartylist2AUnMapped(double Assesseeid, double PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataset = new DataSet();
           requestParams = new System.Collections.Generic.Dictionary<string, string>();
        
           
            try
            {
                                                     
                // Fyear names the year in which the fiscal year ends. With Fyear 2024 the date
                // test keeps April to December 2023 and January to March 2024. The second SELECT
                // lists five columns, so the part ahead of this fragment must also produce five
                // compatible columns for the UNION ALL to be valid.
                requestParams.Add("SSSQuery", "where ((YEAR("+ Constants.gstr2ATransactionDatecolumn + ") =   " + (Fyear - 1) 
                +" and  MONTH("+ Constants.gstr2ATransactionDatecolumn + ") between 4 and 12)"+ 
                " or (YEAR("+ Constants.gstr2ATransactionDatecolumn + ") =   " + Fyear +
                " and MONTH("+ Constants.gstr2ATransactionDatecolumn + ") between 1 and 3))" +
                " and PARTY_ID in " +
                "(select PARTY_ID from party_master_child where ASSESSEE_ID = " + Assesseeid + " and PREMISE_ID = " + PremiseId +")"+
                " union all"+
                " select ROW_ID,PARTY_ID,PARTY_NAME,PARTY_GSTIN,PARTY_TYPE from gstr2a_raw_table where" +
                " ((YEAR("+ Constants.gstr2ATransactionDatecolumn + ") =   " + (Fyear - 1) +
                " and  MONTH("+ Constants.gstr2ATransactionDatecolumn + ") between 4 and 12)" +
                " or (YEAR("+ Constants.gstr2ATransactionDatecolumn + ") =   " + Fyear +
                " and MONTH("+ Constants.gstr2ATransactionDatecolumn + ") between 1 and 3))" +
                " and PARTY_ID not in " +
                "(select PARTY_ID from party_master_child where ASSESSEE_ID = " + Assesseeid + " and PREMISE_ID = " + PremiseId + ")");
                
               
                // Because the IN and NOT IN halves use the same subquery, a row passes the id test
                // in exactly one half. A NULL PARTY_ID is the exception and fails both tests.
                dataset = GetDataBySQLProc(requestParams, ref webexception);
                arrayLogWriter.push(BrasatiaError, Constants.DB_DATA_ARRIVED);

            }
            catch (Exception ex)
            {
                arrayLogWriter.push(BrasatiaError, Constants.FaildToGet);
                LogWriter.CatchException(BrasatiaError, exceptionFormat.FormatException(ex));
            }
            return dataset;
        }

        /// <summary>
        /// Builds the same fragments as GetDataPartylist, switching on mode and party level, and
        /// only the SQL used for them may differ.
        /// </summary>
        public DataSet GetDataPartylistGet2A(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataset = new DataSet();
            requestParams = new System.Collections.Generic.Dictionary<string, string>();

           
            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.AUTHENTICATED)
                {
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case PartyLevel.ALL:
                            requestParams.Add("SSSQuery", "");
                            break;
                        case PartyLevel.BY_ASSESSEE:
                            requestParams.Add("SSSQuery", " where ASSESSEE_ID = " + Assesseeid);
                            break;
                        case PartyLevel.BY_PREMISE:
                        default:
                            requestParams.Add("SSSQuery", " where ASSESSEE_ID = " + Assesseeid + " and PREMISE_ID = " + PremiseId);
                            break;
                    }
                }
                else
                {
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case PartyLevel.ALL:
                            requestParams.Add("SSSQuery", "");
                            break;
                        case PartyLevel.BY_ASSESSEE:
                            requestParams.Add("SSSQuery", " where PMC.COMPANY_ID = " + Assesseeid + " and PMC.ASSESSEE_ID = ASSESSEE_ID");
                            break;
                        case PartyLevel.BY_PREMISE:
                        default:
                            requestParams.Add("SSSQuery", " where PMC.COMPANY_ID = " + Assesseeid + " and PMC.ASSESSEE_ID = ASSESSEE_ID and PREMISE_ID = " + PremiseId);
                            break;
                    }
                }

                dataset = GetDataBySQLProc(requestParams, ref webexception);
                arrayLogWriter.push(BrasatiaError, Constants.DB_DATA_ARRIVED);
            }
            catch (Exception ex)
            {
                arrayLogWriter.push(BrasatiaError, Constants.FaildToGet);
                LogWriter.CatchException(BrasatiaError, exceptionFormat.FormatException(ex));
            }
            return dataset;
        }
        /// <summary>
        /// Always filters on both assessee and premise, whatever the party level, and groups rows
        /// by an expression formed from claim_eligible and ASSESSEE_ID.
        /// </summary>
        public DataSet GetDataPartylistGet2AAfterUpdate(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataset = new DataSet();
           requestParams = new System.Collections.Generic.Dictionary<string, string>();

            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.AUTHENTICATED)
                {
                    // Rows that share the same grouping expression value collapse into one result
                    // row.
                    requestParams.Add("SSSQuery", " where ASSESSEE_ID = " + Assesseeid + " and PREMISE_ID = " + PremiseId + " group by (claim_eligible || ASSESSEE_ID)");
                }
                else
                {
                    // The non-AUTHENTICATED form adds the PMC.COMPANY_ID match and the
                    // PMC.ASSESSEE_ID link, followed by the same grouping.
                    requestParams.Add("SSSQuery", " where PMC.COMPANY_ID = " + Assesseeid + " and PMC.ASSESSEE_ID = ASSESSEE_ID and PREMISE_ID = " + PremiseId + " group by (claim_eligible || ASSESSEE_ID)");
                }

                dataset = GetDataBySQLProc(requestParams, ref webexception);
                arrayLogWriter.push(BrasatiaError, Constants.DB_DATA_ARRIVED);

            }
            catch (Exception ex)
            {
                arrayLogWriter.push(BrasatiaError, Constants.FaildToGet);
                LogWriter.CatchException(BrasatiaError, exceptionFormat.FormatException(ex));
            }
            return dataset;
        }
        /// <summary>
        /// Matches GetDataPartylistGet2AAfterUpdate except for the grouping expression, which uses
        /// document_number with ASSESSEE_ID, so there is one row per distinct value of that
        /// expression.
        /// </summary>
        public DataSet GetDataPartylistGet2ACDNAfterUpdate(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataset = new DataSet();
           requestParams = new System.Collections.Generic.Dictionary<string, string>();
         
            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.AUTHENTICATED)
                {
                    // Like the claim_eligible version, this ignores GlobalPartyLevel and always
                    // applies both id filters.
                    requestParams.Add("SSSQuery", " where ASSESSEE_ID = " + Assesseeid + " and PREMISE_ID = " + PremiseId + "  group by (document_number || ASSESSEE_ID)");
                }
                else
                {
                    requestParams.Add("SSSQuery", " where PMC.COMPANY_ID = " + Assesseeid + " and PMC.ASSESSEE_ID = ASSESSEE_ID and PREMISE_ID = " + PremiseId + "  group by (document_number || ASSESSEE_ID)");
                }

                dataset = GetDataBySQLProc(requestParams, ref webexception);
                arrayLogWriter.push(BrasatiaError, Constants.DB_DATA_ARRIVED);

            }
            catch (Exception ex)
            {
                arrayLogWriter.push(BrasatiaError, Constants.FaildToGet);
                LogWriter.CatchException(BrasatiaError, exceptionFormat.FormatException(ex));
            }
            return dataset;
        }
    
        /// <summary>
        /// Matches GetDataPartylist, except that the assessee and premise levels also require
        /// POS_TABLE_COLUMN IS NULL.
        /// </summary>
        public DataSet GetDataPartylist_New(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataset = new DataSet();
           requestParams = new System.Collections.Generic.Dictionary<string, string>();
   
            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.AUTHENTICATED)
                {
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case PartyLevel.ALL:
                            // At the ALL level the fragment is empty, so the POS_TABLE_COLUMN
                            // condition is not applied and rows with a value there are returned
                            // too.
                            requestParams.Add("SSSQuery", "");
                            break;
                        case PartyLevel.BY_ASSESSEE:
                            // The trailing space keeps the text apart from whatever follows the
                            // fragment, for example " where ASSESSEE_ID = 3 AND POS_TABLE_COLUMN
                            // IS NULL ".
                            requestParams.Add("SSSQuery", " where ASSESSEE_ID = " + Assesseeid + " AND POS_TABLE_COLUMN IS NULL ");
                            break;
                        case PartyLevel.BY_PREMISE:
                        default:
                            requestParams.Add("SSSQuery", " where ASSESSEE_ID = " + Assesseeid + " and PREMISE_ID = " + PremiseId + " AND POS_TABLE_COLUMN IS NULL ");
                            break;
                    }
                }
                else
                {
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case PartyLevel.ALL:
                            requestParams.Add("SSSQuery", "");
                            break;
                        case PartyLevel.BY_ASSESSEE:
                            requestParams.Add("SSSQuery", " where PMC.COMPANY_ID = " + Assesseeid + " and PMC.ASSESSEE_ID = ASSESSEE_ID AND POS_TABLE_COLUMN IS NULL ");
                            break;
                        case PartyLevel.BY_PREMISE:
                        default:
                            requestParams.Add("SSSQuery", " where PMC.COMPANY_ID = " + Assesseeid + " and PMC.ASSESSEE_ID = ASSESSEE_ID and PREMISE_ID = " + PremiseId + " AND POS_TABLE_COLUMN IS NULL ");
                            break;
                    }
                }

                dataset = GetDataBySQLProc(requestParams, ref webexception);
                arrayLogWriter.push(BrasatiaError, Constants.DB_DATA_ARRIVED);

            }
            catch (Exception ex)
            {
                arrayLogWriter.push(BrasatiaError, Constants.FaildToGet);
                LogWriter.CatchException(BrasatiaError, exceptionFormat.FormatException(ex));
            }
            return dataset;
        }
        /// <summary>
        /// Builds exactly the same fragments as GetDataPartylist_New, including the
        /// POS_TABLE_COLUMN IS NULL condition and its absence at the ALL level.
        /// </summary>
        public DataSet GetDataPartylist_Reg(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataset = new DataSet();
           requestParams = new System.Collections.Generic.Dictionary<string, string>();
          
            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.AUTHENTICATED)
                {
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case PartyLevel.ALL:
                            requestParams.Add("SSSQuery", "");
                            break;
                        case PartyLevel.BY_ASSESSEE:
                            requestParams.Add("SSSQuery", " where ASSESSEE_ID = " + Assesseeid + " AND POS_TABLE_COLUMN IS NULL ");
                            break;
                        case PartyLevel.BY_PREMISE:
                        default:
                            requestParams.Add("SSSQuery", " where ASSESSEE_ID = " + Assesseeid + " and PREMISE_ID = " + PremiseId + " AND POS_TABLE_COLUMN IS NULL ");
                            break;
                    }
                }
                else
                {
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case PartyLevel.ALL:
                            requestParams.Add("SSSQuery", "");
                            break;
                        case PartyLevel.BY_ASSESSEE:
                            requestParams.Add("SSSQuery", " where PMC.COMPANY_ID = " + Assesseeid + " and PMC.ASSESSEE_ID = ASSESSEE_ID AND POS_TABLE_COLUMN IS NULL ");
                            break;
                        case PartyLevel.BY_PREMISE:
                        default:
                            requestParams.Add("SSSQuery", " where PMC.COMPANY_ID = " + Assesseeid + " and PMC.ASSESSEE_ID = ASSESSEE_ID and PREMISE_ID = " + PremiseId + " AND POS_TABLE_COLUMN IS NULL ");
                            break;
                    }
                }

                dataset = GetDataBySQLProc(requestParams, ref webexception);
                arrayLogWriter.push(BrasatiaError, Constants.DB_DATA_ARRIVED);

            }
            catch (Exception ex)
            {
                arrayLogWriter.push(BrasatiaError, Constants.FaildToGet);
                LogWriter.CatchException(BrasatiaError, exceptionFormat.FormatException(ex));
            }
            return dataset;
        }

        /// <summary>
        /// Filters like GetDataPartylist and adds "group by party_id" at the assessee and premise
        /// levels, so each party id appears once.
        /// </summary>
        public DataSet GetDataPartylistForGSTR2B(double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet dataset = new DataSet();
            requestParams = new System.Collections.Generic.Dictionary<string, string>();

            try
            {
                if (ApplicationRegistration_DALC.GlobalPartyMasterType == PartyMasterType.AUTHENTICATED)
                {
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case PartyLevel.ALL:
                            // At the ALL level there is neither filter nor grouping, so one party
                            // id can appear on several rows.
                            requestParams.Add("SSSQuery", "");
                            break;
                        case PartyLevel.BY_ASSESSEE:
                            // With Assesseeid 9 the fragment is " where ASSESSEE_ID = 9 group by
                            // party_id"; GROUP BY comes after the WHERE condition, as SQL
                            // requires.
                            requestParams.Add("SSSQuery", " where ASSESSEE_ID = " + Assesseeid + " group by party_id");
                            break;
                        case PartyLevel.BY_PREMISE:
                        default:
                            requestParams.Add("SSSQuery", " where ASSESSEE_ID = " + Assesseeid + " and PREMISE_ID = " + PremiseId + " group by party_id");
                            break;
                    }
                }
                else
                {
                    switch (ApplicationRegistration_DALC.GlobalPartyLevel)
                    {
                        case PartyLevel.ALL:
                            requestParams.Add("SSSQuery", "");
                            break;
                        case PartyLevel.BY_ASSESSEE:
                            // The double space before "group" changes nothing in the SQL; the
                            // grouping matches the AUTHENTICATED branch.
                            requestParams.Add("SSSQuery", " where PMC.COMPANY_ID = " + Assesseeid + " and PMC.ASSESSEE_ID = ASSESSEE_ID  group by party_id");
                            break;
                        case PartyLevel.BY_PREMISE:
                        default:
                            requestParams.Add("SSSQuery", " where PMC.COMPANY_ID = " + Assesseeid + " and PMC.ASSESSEE_ID = ASSESSEE_ID and PREMISE_ID = " + PremiseId + " group by party_id");
                            break;
                    }
                }

                dataset = GetDataBySQLProc(requestParams, ref webexception);
                arrayLogWriter.push(BrasatiaError, Constants.DB_DATA_ARRIVED);

            }
            catch (Exception ex)
            {
                arrayLogWriter.push(BrasatiaError, Constants.FaildToGet);
                LogWriter.CatchException(BrasatiaError, exceptionFormat.FormatException(ex));
            }
            // Returns the filled DataSet, or the empty one created at the start if an exception
            // was caught.
            return dataset;
        }

    }
}
