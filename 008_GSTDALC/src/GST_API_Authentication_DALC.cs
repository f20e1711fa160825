/*
 * Reads the row for one assessee, premise, GSTIN and user through the base class select. The
 * filter is written as text into a dictionary that hashDefault builds fresh for each call, and the
 * method returns whatever DataSet select gives back.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using WebtelException;

namespace GSTDALC
{
    public partial class GST_API_Authentication_DALC : BaseDALC
    {
        Dictionary<string, string> logTable;

        public GST_API_Authentication_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        /// <summary>
        /// Doubles each backslash and each single quote so the value can sit inside a quoted SQL
        /// literal; a'b becomes a''b, and null stays null.
        /// </summary>
        private static string EscapeSqlValue(string value)
        {
            return value == null ? null : value.Replace("\\", "\\\\").Replace("'", "''");
        }

        public DataSet GetData(long AssesseeID, long PremiseID, string GSTIN, string UserID, ref WebtelException.WebtelException webexception)
        {
            DataSet obj_DataSet = new DataSet();
            logTable = hashDefault();

            try
            {
                // The IDs go in as bare numbers, while the two strings are escaped and quoted. The
                // text ends with LIMIT 1, so at most one row is asked for.
                hashReplaceOrAdd(logTable, "WHERE", string.Format("WHERE A.ASSESSEEID={0} AND A.PREMISEID={1} AND A.GSTIN='{2}' AND A.USERID='{3}' LIMIT 1",
                    AssesseeID,PremiseID,EscapeSqlValue(GSTIN),EscapeSqlValue(UserID)));

                obj_DataSet = select(logTable, ref webexception);
                this.log("Message", "Sucessfully..");
            }
            catch (Exception e)
            {
                // If select throws, the empty DataSet made above is returned, and the error
                // reaches only the log.
                this.log("Message", "ERROR");
                this.log("Exception", generateException(e));
            }

            return obj_DataSet;
        }
    }
}
