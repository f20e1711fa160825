/*
 * Reads bank master rows for an assessee and premise, and sets the DELFLAG of one bank row. The
 * read goes through the base select with a WHERE entry. The update runs one UPDATE through
 * ExecuteNonTransactionManager. Errors are logged; the read then returns an empty DataSet and the
 * update returns false.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using WebtelException;

namespace GSTDALC
{
    public partial class GST_BankMaster_DALC : BaseDALC
    {
        Dictionary<string, string> logTable;
        public GST_BankMaster_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {


        }

        public DataSet GetData(double AsseessId, double PremiseId, ref WebtelException.WebtelException webexception)
        {
            DataSet obj_DataSet = new DataSet();
            logTable = hashDefault();

            try
            {
                // Besides assessee and premise, the clause also requires ID=0, so AsseessId 3 and
                // PremiseId 7 give  WHERE ID=0 AND ASSESSEEID =3 AND PREMISEID = 7.
                hashReplaceOrAdd(logTable, "WHERE", @" WHERE ID=0 AND ASSESSEEID =" + AsseessId + " AND PREMISEID = " + PremiseId);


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
        /// Writes whatever DelFlag value is passed to the row whose ROWID equals BankId. The single
        /// statement is wrapped in a list for ExecuteNonTransactionManager, whose result is
        /// returned.
        /// </summary>
        public bool UpdateDelFlag(Int64 BankId, int DelFlag, ref WebtelException.WebtelException webexception)
        {
            bool result = false;

            List<string> querList = new List<string>();

            try
            {
                querList.Add(string.Format("UPDATE GST_Bank_Master SET DELFLAG={0} WHERE ROWID={1}",
                    DelFlag, BankId));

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
    }
}
