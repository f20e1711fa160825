/*
 * Reads and edits the API login master table. It offers a user-name existence check, a list sorted
 * by name, a lookup by assessee and premise, a delete of the whole table, and single-column
 * updates keyed by ROWID. Reads pass a filter dictionary from hashDefault to the base select.
 * Writes build SQL text and run it through executeQuery or ExecuteNonTransactionManager. Every
 * method catches its own exceptions and logs them. When the data call throws, the result is false
 * or an empty DataSet, so callers see failure only through that result and the ref webexception.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using WebtelException;

namespace GSTDALC
{
    public partial class GST_ApiLoginMaster_DALC : BaseDALC
    {
        /// <summary>
        /// Replaced by a fresh hashDefault dictionary at the start of each read, so no filter
        /// carries over from an earlier call.
        /// </summary>
        Dictionary<string, string> logTable;
        public GST_ApiLoginMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {


        }

        /// <summary>
        /// Doubles backslashes and single quotes, so a\b becomes a\\b and a'b becomes a''b; null
        /// passes through unchanged.
        /// </summary>
        private static string EscapeSqlValue(string value)
        {
            return value == null ? null : value.Replace("\\", "\\\\").Replace("'", "''");
        }

        /// <summary>
        /// Returns true only when select yields a DataSet holding a table named TYPE with at least
        /// one row. A null result, no tables, no such table, an empty table or any exception all
        /// give false.
        /// </summary>
        public bool IsExistUserName(string UserName, ref WebtelException.WebtelException webexception)
        {

            logTable = hashDefault();

            try
            {
                hashReplaceOrAdd(logTable, "TYPE", "SELECT=");
                // The name is escaped and quoted, so ab'c gives  WHERE A.USERNAME='ab''c'.
                hashReplaceOrAdd(logTable, "WHERE", string.Format(" WHERE A.USERNAME='{0}'", EscapeSqlValue(UserName)));

                DataSet ds = select(logTable, ref webexception);
                log("Message", "Sucessfully..");

                if (ds != null)
                {
                    if (ds.Tables.Count > 0)
                    {
                        if (ds.Tables["TYPE"] != null)
                        {
                            if (ds.Tables["TYPE"].Rows.Count > 0)
                                return true;
                        }
                    }
                }
            }
            catch (Exception e)
            {
                log("Message", "ERROR");
                log("Exception", generateException(e));
            }

            return false;
        }
        /// <summary>
        /// Adds no filter of its own; the ORDER entry sorts the rows by C.NAME.
        /// </summary>
        public DataSet GetApiLoginMasterlist(ref WebtelException.WebtelException webexception)
        {
            DataSet obj_DataSet = new DataSet();
            logTable = hashDefault();

            try
            {
                hashReplaceOrAdd(logTable, "TYPE", "SELECT=");
                hashReplaceOrAdd(logTable, "ORDER", " ORDER BY C.NAME");

                obj_DataSet = select(logTable, ref webexception);
                log("Message", "Sucessfully..");
            }
            catch (Exception e)
            {
                log("Message", "ERROR");
                log("Exception", generateException(e));
            }

            return obj_DataSet;
        }
        /// <summary>
        /// The DELETE has no WHERE, so every row of Gst_API_Login_Master is removed. The result is
        /// executeQuery's bool, or false if it throws.
        /// </summary>
        public bool DeleteApiLoginMaster(ref WebtelException.WebtelException webexception)
        {
            bool result = false;
            string query = "";

            try
            {
                query = "DELETE FROM Gst_API_Login_Master";
                result = executeQuery(this, query, ref webexception);
                log("Message", "Sucessfully..");
            }
            catch (Exception e)
            {
                result = false;
                log("Message", "ERROR");
                log("Exception", generateException(e));
            }
            return result;
        }

        /// <summary>
        /// Sets user name and password on the one row whose ROWID matches. Both strings are
        /// escaped, and ROWID is written as a bare number. The single statement goes into a list
        /// because ExecuteNonTransactionManager takes a list.
        /// </summary>
        public bool update_user_pwd_Data(string username, string pwd, Int64 ROWID, ref WebtelException.WebtelException webexception)
        {
            bool result = false;

            List<string> querList = new List<string>();

            try
            {
                querList.Add(string.Format("UPDATE  Gst_API_Login_Master SET  USERNAME='{0}', PASSWORD='{1}'  WHERE ROWID={2}",
                    EscapeSqlValue(username), EscapeSqlValue(pwd), ROWID));

                result = ExecuteNonTransactionManager(querList, ref webexception);
                log("Message", "Sucessfully..");
            }
            catch (Exception e)
            {
                log("Message", "ERROR");
                log("Exception", generateException(e));
            }

            return result;
        }

        /// <summary>
        /// Same pattern as the password update, but only MOBILENO is written.
        /// </summary>
        public bool update_mobnoData(string mobno, Int64 ROWID, ref WebtelException.WebtelException webexception)
        {
            bool result = false;

            List<string> querList = new List<string>();

            try
            {
                querList.Add(string.Format("UPDATE  Gst_API_Login_Master SET MOBILENO='{0}'  WHERE ROWID={1}",
                    EscapeSqlValue(mobno), ROWID));

                result = ExecuteNonTransactionManager(querList, ref webexception);
                log("Message", "Sucessfully..");
            }
            catch (Exception e)
            {
                log("Message", "ERROR");
                log("Exception", generateException(e));
            }

            return result;
        }

        /// <summary>
        /// Same pattern, writing only EMAIL.
        /// </summary>
        public bool update_EmailIdData(string EmailID, Int64 ROWID, ref WebtelException.WebtelException webexception)
        {
            bool result = false;

            List<string> querList = new List<string>();

            try
            {
                querList.Add(string.Format("UPDATE  Gst_API_Login_Master SET EMAIL='{0}'  WHERE ROWID={1}",
                    EscapeSqlValue(EmailID), ROWID));

                result = ExecuteNonTransactionManager(querList, ref webexception);
                log("Message", "Sucessfully..");
            }
            catch (Exception e)
            {
                log("Message", "ERROR");
                log("Exception", generateException(e));
            }

            return result;
        }

        /// <summary>
        /// Same pattern; the cdkey argument is written to the CLIENTSECRET column.
        /// </summary>
        public bool update_cdkey_Data(string cdkey, Int64 ROWID, ref WebtelException.WebtelException webexception)
        {
            bool result = false;

            List<string> querList = new List<string>();

            try
            {
                querList.Add(string.Format("UPDATE  Gst_API_Login_Master SET CLIENTSECRET='{0}'  WHERE ROWID={1}",
                    EscapeSqlValue(cdkey), ROWID));

                result = ExecuteNonTransactionManager(querList, ref webexception);
                log("Message", "Sucessfully..");
            }
            catch (Exception e)
            {
                log("Message", "ERROR");
                log("Exception", generateException(e));
            }

            return result;
        }


        /// <summary>
        /// An id above zero narrows the result to one ROWID; zero or a negative id returns every
        /// row for the assessee and premise.
        /// </summary>
        public DataSet GetEWayApiLoginMasterById(long AssesseeId, long PremiseId, long id, ref WebtelException.WebtelException webexception)
        {
            DataSet obj_DataSet = new DataSet();
            logTable = hashDefault();

            try
            {
                hashReplaceOrAdd(logTable, "TYPE", "SELECT=");
                // With AssesseeId 3, PremiseId 7 and id 15 the text is  WHERE A.ASSESSEEID=3 AND
                // A.PREMISEID=7 AND A.ROWID=15; with id 0 the ROWID part is left off.
                hashReplaceOrAdd(logTable, "WHERE", string.Format(" WHERE A.ASSESSEEID={0} AND A.PREMISEID={1}{2}",
                AssesseeId,PremiseId,id > 0 ? " AND A.ROWID=" + id : ""));

                obj_DataSet = select(logTable, ref webexception);
                log("Message", "Sucessfully..");
            }
            catch (Exception e)
            {
                log("Message", "ERROR");
                log("Exception", generateException(e));
            }

            return obj_DataSet;
        }
    }
}
