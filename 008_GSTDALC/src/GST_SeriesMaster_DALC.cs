/*
 * Reads and updates records keyed by assessee, premise and financial year. Reads fill a fresh
 * key-to-query dictionary and pass it to QueryRunner.GetDataSet. Writes insert one formatted
 * statement into an ArrayList and pass that to QueryRunner.ExecuteQuery. Every method catches and
 * logs its own exceptions and then returns its starting value, an empty DataSet or false.
 */
using Microsoft.VisualBasic;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using BrasatiaException;
using GSTEntity;
using GSTUtility;
using System.Data.SqlClient;

namespace GSTDALC
{
    public partial class GST_SeriesMaster_DALC : MasterQueryDALC
    {
        /// <summary>
        /// The SQL_VALUE_PARAM Object
        /// </summary>
        private Dictionary<string, string> SQL_VALUE_PARAM;

        public GST_SeriesMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass) { }

        public DataSet GetSeriesMasterData(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            DataSet getdata_Set = EmptyDataSet.ReturnDataset();
            // The field is replaced on each call, so entries added by an earlier call never reach
            // this query.
            SQL_VALUE_PARAM = QueryDictionary.ReturnSQLVALUE_PARAM_TABLE();
            try
            {
                QueryRunner.AddValueQuery(SQL_VALUE_PARAM, String_Vals[281], String.Format(String_Vals[1021], AssesseeId, PremiseId, Fyear));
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

        internal bool ExecuteParameterizedQuery(long AssesseeId, long PremiseId, int Fyear, int Update_Type, ref BrasatiaException.BrasatiaException ex)
        {
            bool retvalue = false;
            ArrayList AL = ArrayListFactory.ReturnArrayList();

            try
            {
                // Update_Type fills placeholder {2} and Fyear fills {3}, the reverse of their
                // order in the parameter list.
                int iii = Convert.ToInt32(StatementList.Insert(AL, String.Format(String_Vals[534], AssesseeId, PremiseId, Update_Type, Fyear)));
                retvalue = QueryRunner.ExecuteQuery(this, AL, ref ex);
                _GSTApplicatationClass.GSTLOGGER.LogDebug(REFERENCE + String_Vals[231]);
            }
            catch (Exception ex1)
            {
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE + String_Vals[30]);
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE, ex1);
            }
            return retvalue;
        }
        internal bool ExecuteQueryWithIdList(long AssesseeId, long PremiseId, int Fyear, ArrayList Ret_Type, ref BrasatiaException.BrasatiaException ex)
        {
            bool retvalue = false;
            String Value_Parameter = string.Empty;
            ArrayList AL = ArrayListFactory.ReturnArrayList();

            try
            {
                // The id list is joined only for Oracle; on any other database type
                // Value_Parameter stays empty, and the template's {3} is filled with an empty
                // string.
                if ((int)AppDatabasetype == (int)NAV_ENUMS.DATABASE_TYPE.DB_ORACLE)
                {
                    if (Ret_Type != null && ListCount.GetCount_ARRAYLIST(Ret_Type) > 0)
                    {
                        // Every element must be a string; any other element makes the foreach cast
                        // throw, and the catch below turns that into a false return.
                        foreach (string st in Ret_Type)
                        {
                            Value_Parameter = TextHelper.ConcatString(Value_Parameter, Convert.ToString(TextCheck.CheckString(st)), STRINGS.COMMA);
                        }
                        // Drops the final character of the joined text before it is placed into
                        // the statement.
                        Value_Parameter = Value_Parameter.Substring(0, Value_Parameter.Length - 1);
                    }
                    else
                    {
                        Value_Parameter = STRINGS.EMPTY_STRING;
                    }
                }

                int iii = Convert.ToInt32(StatementList.Insert(AL, String.Format(String_Vals[769], AssesseeId, PremiseId, Fyear, Value_Parameter)));
                retvalue = QueryRunner.ExecuteQuery(this, AL, ref ex);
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
        /// Each filter is added only when its guard element is non-empty, and the value queried
        /// comes from a different slot: element 10 guards 6, 8 guards 12, and 9 guards 13. The
        /// array therefore needs at least 14 elements, or indexing throws and an empty DataSet is
        /// returned.
        /// </summary>
        internal DataSet GetSeriesMasterByFilters(string[] SeriesMasterdata, ref BrasatiaException.BrasatiaException ex)
        {
            DataSet getdata_Set = EmptyDataSet.ReturnDataset();
            SQL_VALUE_PARAM = QueryDictionary.ReturnSQLVALUE_PARAM_TABLE();
            try
            {
                if (Convert.ToString(SeriesMasterdata[10]) != "")
                {
                    QueryRunner.AddValueQuery(SQL_VALUE_PARAM, String_Vals[281], SeriesMasterdata[6]);
                }
                if (Convert.ToString(SeriesMasterdata[8]) != "")
                {
                    QueryRunner.AddValueQuery(SQL_VALUE_PARAM, String_Vals[1262], SeriesMasterdata[12]);
                }
                if (Convert.ToString(SeriesMasterdata[9]) != "")
                {
                    QueryRunner.AddValueQuery(SQL_VALUE_PARAM, String_Vals[1615], SeriesMasterdata[13]);
                }
                // When all three guard elements are empty, the dictionary is still passed on, with
                // no entries.
                getdata_Set = QueryRunner.GetDataSet(this, SQL_VALUE_PARAM, ref ex);
                _GSTApplicatationClass.GSTLOGGER.LogDebug(REFERENCE + String_Vals[231]);
            }
            catch (Exception ex1)
            {
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE + String_Vals[30]);
                _GSTApplicatationClass.GSTLOGGER.LogError(REFERENCE, ex1);

            }
            return getdata_Set;
        }
    }
}
