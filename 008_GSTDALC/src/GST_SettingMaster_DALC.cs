/*
 * Loads datasets for an assessee and premise, and runs statement lists built by the caller. Read
 * methods fill a key-to-query dictionary from fixed templates, from conditions built from the
 * given ids, or from a caller's list of queries, and pass it to QueryRunner.GetDataSet.
 * ExecuteQuery and ExecuteDuplicateQuery forward an ArrayList of statements to the matching
 * QueryRunner method. Each method catches and logs its exceptions and returns its starting value,
 * an empty DataSet or false. The exception is the key-building loop in GetDataSet, which runs
 * before its try block.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;
using GSTEntity;
using GSTUtility;

namespace GSTDALC
{
    public partial class GST_SettingMaster_DALC : MasterQueryDALC
    {
        /// <summary>
        /// The SQL_VALUE_PARAM Object
        /// </summary>
        private Dictionary<string, string> SQL_VALUE_PARAM;


        public GST_SettingMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        #region GetData

        public DataSet GetDataGST_SettingMasterList(long pmb_AssessId, long pmb_PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet getdata_Set = EmptyDataSet.ReturnDataset();
            // The field is replaced per call, so entries from an earlier call on this instance are
            // dropped.
            SQL_VALUE_PARAM = QueryDictionary.ReturnSQLVALUE_PARAM_TABLE();

            try
            {
                // Starts from a base condition and appends one clause for each id greater than
                // zero; an id of 0 or less leaves that filter out. For example, assess 5 and
                // premise 0 give the base text plus String_Vals[734] formatted with 5.
                string sqlcond = String_Vals[276];
                if (pmb_AssessId > 0)
                {
                    sqlcond = sqlcond + String.Format(String_Vals[734], pmb_AssessId);
                }
                if (pmb_PremiseId > 0)
                {
                    sqlcond = sqlcond + String.Format(String_Vals[300], pmb_PremiseId);
                }
                QueryRunner.AddValueQuery(SQL_VALUE_PARAM, String_Vals[326], sqlcond);
                // A second entry with a fixed key and value goes alongside the condition, so
                // GetDataSet receives both together.
                QueryRunner.AddValueQuery(SQL_VALUE_PARAM, String_Vals[567], String_Vals[568]);

                getdata_Set = QueryRunner.GetDataSet(this, SQL_VALUE_PARAM, ref webexception);
                // Debug logging depends on BrasatiaError.WebMessage being empty, not on the
                // webexception passed by reference.
                if (TextHelper.StrLen(TextCheck.CheckString(BrasatiaError.WebMessage)) == 0)
                {
                    _GSTApplicatationClass.GSTLOGGER.LogDebug(REFERENCE + String_Vals[231]);
                }

            }
            catch (Exception ex1)
            {
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE + String_Vals[30]);
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE, ex1);

            }
            return getdata_Set;

        }



        public DataSet GetDataGST_GetPurchseActionStatus(long pmb_AssessId, long pmb_PremiseId, int RetPrd, int IsForm2A2B, 
            ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet getdata_Set = EmptyDataSet.ReturnDataset();
            SQL_VALUE_PARAM = QueryDictionary.ReturnSQLVALUE_PARAM_TABLE();

            try
            {
                // Both templates take assessee, premise, IsForm2A2B and RetPrd as {0} to {3};
                // RetPrd comes last even though it precedes IsForm2A2B in the signature.
                QueryRunner.AddValueQuery(SQL_VALUE_PARAM, String_Vals[4038], String.Format(String_Vals[1551], pmb_AssessId, pmb_PremiseId, IsForm2A2B, RetPrd));

                QueryRunner.AddValueQuery(SQL_VALUE_PARAM, String_Vals[4039], String.Format(String_Vals[1552], pmb_AssessId, pmb_PremiseId, IsForm2A2B, RetPrd));

                getdata_Set = QueryRunner.GetDataSet(this, SQL_VALUE_PARAM, ref webexception);

                if (TextHelper.StrLen(TextCheck.CheckString(BrasatiaError.WebMessage)) == 0)
                {
                    _GSTApplicatationClass.GSTLOGGER.LogDebug(REFERENCE + String_Vals[231]);
                }

            }
            catch (Exception ex1)
            {
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE + String_Vals[30]);
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE, ex1);

            }
            return getdata_Set;
        }



        public DataSet GetDataGST_GetPurchseActionType(long pmb_AssessId, long pmb_PremiseId, int RetPrd, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet getdata_Set = EmptyDataSet.ReturnDataset();
            SQL_VALUE_PARAM = QueryDictionary.ReturnSQLVALUE_PARAM_TABLE();

            try
            {
                // Uses the same two dictionary keys as GetDataGST_GetPurchseActionStatus, with
                // templates that take only assessee, premise and RetPrd as {0} to {2}.
                QueryRunner.AddValueQuery(SQL_VALUE_PARAM, String_Vals[4038], String.Format(String_Vals[1553], pmb_AssessId, pmb_PremiseId, RetPrd));

                QueryRunner.AddValueQuery(SQL_VALUE_PARAM, String_Vals[4039], String.Format(String_Vals[1554], pmb_AssessId, pmb_PremiseId, RetPrd));



                getdata_Set = QueryRunner.GetDataSet(this, SQL_VALUE_PARAM, ref webexception);

                if (TextHelper.StrLen(TextCheck.CheckString(BrasatiaError.WebMessage)) == 0)
                {
                    _GSTApplicatationClass.GSTLOGGER.LogDebug(REFERENCE + String_Vals[231]);
                }

            }
            catch (Exception ex1)
            {
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE + String_Vals[30]);
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE, ex1);

            }
            return getdata_Set;
        }
        /// <summary>
        /// Forwards the caller's list unchanged, so the list must already hold the statements,
        /// built for example with StatementList.Insert as the series DALC does.
        /// </summary>
        public Boolean ExecuteQuery(ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
        {
            bool retvalue = false;
            try
            {
                retvalue = QueryRunner.ExecuteQuery(this, AL, ref webexception);
                // Logs the message QueryRunner left in webexception rather than the fixed success
                // text the other methods log.
                _GSTApplicatationClass.GSTLOGGER.LogDebug(webexception.WebMessage);
            }
            catch (Exception ex1)
            {
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE + String_Vals[30]);
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE, ex1);

            }
            return retvalue;
        }
        /// <summary>
        /// Executes the queries in the list
        /// </summary>
        /// <param name="AL">The ArrayList</param>
        /// <param name="webexception">The Refrence Of Exception</param>
        /// <returns>Returns true / False based on whether the queries were executed</returns>
        public Boolean ExecuteDuplicateQuery(ArrayList AL, ref BrasatiaException.BrasatiaException webexception)
        {
            bool retvalue = false;
            try
            {
                // Differs from ExecuteQuery only in calling QueryRunner.ExecuteDuplicateQuery and
                // in logging the fixed success text.
                retvalue = QueryRunner.ExecuteDuplicateQuery(this, AL, ref webexception);
                _GSTApplicatationClass.GSTLOGGER.LogDebug(REFERENCE + String_Vals[231]);
            }
            catch (Exception ex1)
            {
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE + String_Vals[30]);
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE, ex1);

            }
            return retvalue;
        }

        /// <summary>
        /// Turns an ArrayList of query texts into dictionary entries, one per element, keyed by
        /// QueryKey.ConstructArg, then runs them together.
        /// </summary>
        public DataSet GetDataSet(ArrayList QueryList, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet getdata_Set = EmptyDataSet.ReturnDataset();
            // A local dictionary shadows the field here, so this method leaves the field
            // untouched.
            Dictionary<string, string> SQL_VALUE_PARAM = QueryDictionary.ReturnSQLVALUE_PARAM_TABLE();

            int i = 0;
            // This loop sits outside the try, so an exception while building keys or reading
            // elements reaches the caller instead of yielding an empty DataSet. Because i is
            // passed by reference, any change ConstructArg makes to it shifts the element read and
            // the next step.
            while (i < ListCount.GetCount_ARRAYLIST(QueryList))
            {
                QueryRunner.AddValueQuery(SQL_VALUE_PARAM, QueryKey.ConstructArg(ref i), Convert.ToString(QueryList[i]));
                i = i + 1;
            }

            try
            {
                getdata_Set = QueryRunner.GetDataSet(this, SQL_VALUE_PARAM, ref webexception);
                // Success is logged unless webexception carries the same text that the error log
                // writes.
                if (webexception.WebMessage != String_Vals[30])
                {
                    _GSTApplicatationClass.GSTLOGGER.LogDebug(REFERENCE + String_Vals[231]);
                }
            }
            catch (Exception ex1)
            {
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE + String_Vals[30]);
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE, ex1);
            }
            return getdata_Set;
        }

        public DataSet LoadSettingsLogData(long FromDate, long ToDate, int Fyear, int MonthId, long AssesseeId, long PremiseId,
            ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet getdata_Set = EmptyDataSet.ReturnDataset();
            Dictionary<string, string> SQL_VALUE_PARAM = QueryDictionary.ReturnSQLVALUE_PARAM_TABLE();

            try
            {
                // A query is added only for NPGSQL or Oracle, and both branches use the same key
                // and template; for any other database type the dictionary is passed to GetDataSet
                // empty. The type is read from ApplicationRegistration_DALC.ApplicationDatatype,
                // not from the AppDatabasetype member the series DALC uses.
                if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)NAV_ENUMS.DATABASE_TYPE.DB_NPGSQL)
                {
                    // The template's {0} to {3} are filled as assessee, premise, from date, to
                    // date.
                    QueryRunner.AddValueQuery(SQL_VALUE_PARAM, String_Vals[4105], String.Format(String_Vals[4120], AssesseeId, PremiseId, FromDate, ToDate));
                }
                else if ((int)ApplicationRegistration_DALC.ApplicationDatatype == (int)NAV_ENUMS.DATABASE_TYPE.DB_ORACLE)
                {
                    QueryRunner.AddValueQuery(SQL_VALUE_PARAM, String_Vals[4105], String.Format(String_Vals[4120], AssesseeId, PremiseId, FromDate, ToDate));
                }

                getdata_Set = QueryRunner.GetDataSet(this, SQL_VALUE_PARAM, ref webexception);

                _GSTApplicatationClass.GSTLOGGER.LogDebug(REFERENCE + String_Vals[231]);
            }
            catch (Exception ex1)
            {
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE + String_Vals[30]);
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE, ex1);

            }
            return getdata_Set;
        }
        #endregion

    }
}
