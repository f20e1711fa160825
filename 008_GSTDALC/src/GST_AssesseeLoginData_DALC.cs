/*
 * Reads assessee login data through the base select, either every row or the rows of one premise.
 * Each read starts from a fresh hashDefault dictionary: the list uses the logTable field and the
 * premise read uses logTableById. Errors are logged and leave an empty DataSet.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using WebtelException;
namespace GSTDALC
{
    public partial class GST_AssesseeLoginData_DALC : BaseDALC
    {

        Dictionary<string, string> logTable;
        Dictionary<string, string> logTableById;
        public GST_AssesseeLoginData_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }

        public DataSet GetDataGST_AssesseeLoginDataList(ref WebtelException.WebtelException webexception)
        {
            DataSet obj_DataSet = new DataSet();
            logTable = hashDefault();

            try
            {
                // Only the TYPE entry is set, with no WHERE entry added here, so the list is not
                // narrowed by this method.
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
        /// Filters on A.PREMISEID. The double is joined in as text, so prmId 12 gives WHERE
        /// A.PREMISEID = 12.
        /// </summary>
        public DataSet GetDataGST_AssesseeLoginDataById(double prmId, ref WebtelException.WebtelException webexception)
        {
            DataSet obj_DataSet = new DataSet();
            logTableById = hashDefault();

            try
            {
                hashReplaceOrAdd(logTableById, "WHERE", "WHERE A.PREMISEID = " + prmId);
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
