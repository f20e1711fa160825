/*
 * Reads and deletes authorised signatory rows. Reads go through the base select with a WHERE entry
 * in a hashDefault dictionary, returning all rows, the rows of one assessee and premise, or one
 * ROWID. Deletes build a DELETE for GST_AuthorisedSignatory and run it through executeQuery,
 * either for a whole premise or for one KMP_ID within it. Errors are caught and logged. Reads then
 * return an empty DataSet and deletes return false.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using WebtelException;
namespace GSTDALC
{
    public partial class GST_AuthorisedSignatory_DALC : BaseDALC
    {
        /// <summary>
        /// Shared by both list overloads; each call overwrites it with a fresh dictionary.
        /// logTableById serves the single-row read.
        /// </summary>
        Dictionary<string, string> logTable;
        Dictionary<string, string> logTableById;
        public GST_AuthorisedSignatory_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        /// <summary>
        /// This overload sets only the TYPE entry, so no assessee or premise filter is added here.
        /// </summary>
        public DataSet GetDataGST_AuthorisedSignatoryList(ref WebtelException.WebtelException webexception)
        {
            DataSet obj_DataSet = new DataSet();
            logTable = hashDefault();

            try
            {
                hashReplaceOrAdd(logTable, "TYPE", "SELECT=");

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
        /// Filters on the S alias, so 3 and 7 give  WHERE S.ASSESSEEID=3 AND S.PREMISEID=7.
        /// </summary>
        public DataSet GetDataGST_AuthorisedSignatoryList(double  AssesseeId, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet obj_DataSet = new DataSet();
            logTable = hashDefault();

            try
            {
                hashReplaceOrAdd(logTable, "WHERE", string.Format(" WHERE S.ASSESSEEID={0} AND S.PREMISEID={1}",AssesseeId,PremiseId));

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
        /// Filters on ROWID alone, so prmId 20 gives WHERE ROWID = 20.
        /// </summary>
        public DataSet GetDataGST_AuthorisedSignatoryById(double prmId, ref WebtelException.WebtelException webexception)
        {
            DataSet obj_DataSet = new DataSet();
            logTableById = hashDefault();

            try
            {
                hashReplaceOrAdd(logTableById, "WHERE", "WHERE ROWID = " + prmId);
                obj_DataSet = select(logTableById, ref webexception);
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
        /// Removes every signatory row of the premise. Returns executeQuery's result, or false if
        /// building or running the statement throws.
        /// </summary>
        public bool Delete_GSTAuthorisedSignatoryByAsseseeIdPremiseId(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            bool result = false;
            string query = "";

            try
            {
                query = string.Format("DELETE FROM GST_AuthorisedSignatory WHERE ASSESSEEID={0} AND PREMISEID={1}", Assesseeid, PremiseId);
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
        /// A narrower delete that removes only rows whose KMP_ID also matches. For example 3, 7, 11
        /// gives ... WHERE ASSESSEEID=3 AND PREMISEID=7 AND KMP_ID=11.
        /// </summary>
        public bool Delete_GSTAuthorisedSignatoryByAsseseeIdPremiseIdKMPId(double Assesseeid, double PremiseId, double KMPId, ref WebtelException.WebtelException webexception)
        {
            bool result = false;
            string query = "";

            try
            {
                query = string.Format("DELETE FROM GST_AuthorisedSignatory WHERE ASSESSEEID={0} AND PREMISEID={1} AND KMP_ID={2}", Assesseeid, PremiseId, KMPId);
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
    }
}
