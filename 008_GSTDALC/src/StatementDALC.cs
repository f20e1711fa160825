using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// The statement runner (OBJWEBTEL), the error helpers and the parameter collection that the KMP, premium-user,
    /// mapped-state, opening-balance, partner and party-wise report DALC classes call on themselves and that no file
    /// of this part holds, joined to BaseDALC (DalcQueryRunner), ParameterisedQuery and to the error object's log (DalcLog).
    /// </summary>
    public abstract class StatementDALC : BaseDALC
    {
        protected StatementDALC()
        {
        }

        protected StatementDALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        protected Dictionary<string, string> GetParameters()
        {
            return new Dictionary<string, string>();
        }

        protected static class OBJWEBTEL
        {
            public static DataSet ExecuteDataSet<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Select(dalc, queries, ref error);
            }

            public static bool ExecuteNonQuery<T>(BaseDALC dalc, string statement, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Execute(dalc, statement, ref error);
            }

            /// <summary>Runs the collection's statements in one transaction.</summary>
            public static bool ExecuteBool<T>(BaseDALC dalc, IDictionary statements, ref T error) where T : WebtelException.WebtelException, new()
            {
                List<string> list = new List<string>();
                foreach (DictionaryEntry entry in statements)
                    list.Add(Convert.ToString(entry.Value));
                return DalcQueryRunner.Execute(dalc, list, ref error);
            }

            /// <summary>Runs the statement in a transaction on the DALC's database; the number of rows it changed (-1 when it failed).</summary>
            public static long executeTransaction<T>(StatementDALC dalc, string statement, ref T error) where T : WebtelException.WebtelException, new()
            {
                if (error == null)
                    error = new T();
                return Support.ParameterisedQuery.Run(dalc.mdl_dbname, new List<string> { statement }, ref error);
            }
        }

        protected static class ErrorHandlers
        {
            public static WebtelException.WebtelException GetWebtelExceptionFromExceptionObject(Exception ex)
            {
                return new WebtelException.WebtelException(ex);
            }

            public static void saveError(WebtelException.WebtelException error, WebtelException.WebtelException failure)
            {
                DalcLog.Error(error, failure == null ? null : failure.ToString());
            }
        }
    }
}
