/*
 * Reads authorised representative rows by assessee and premise, or a single row by ROWID, through
 * the base select. The list read fills the logTable field and the single-row read fills
 * logTableById, each freshly from hashDefault. Exceptions are logged and leave an empty DataSet.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using WebtelException;
namespace GSTDALC
{
    public partial class GST_AuthRepresentative_DALC : BaseDALC
    {

        Dictionary<string, string> logTable;
        Dictionary<string, string> logTableById;
        public GST_AuthRepresentative_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {



        }

        public DataSet GetDataGST_AuthRepresentativeList(double Assesseeid, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet obj_DataSet = new DataSet();
            logTable = hashDefault();

            try
            {
                // Both doubles are joined in as text, so Assesseeid 3 and PremiseId 7 give  WHERE
                // ASSESSEEID = 3 and PremiseId = 7.
                hashReplaceOrAdd(logTable, "WHERE", " WHERE  ASSESSEEID = " + Assesseeid + " and PremiseId = "+PremiseId);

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
        /// Looks up one row by ROWID only; the WHERE entry has no assessee or premise condition.
        /// </summary>
        public DataSet GetDataGST_AuthRepresentativeById(double prmId, ref WebtelException.WebtelException webexception)
        {
            DataSet obj_DataSet = new DataSet();
            logTableById = hashDefault();

            try
            {
                hashReplaceOrAdd(logTableById, "WHERE", "WHERE  ROWID = " + prmId);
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

    }
}
