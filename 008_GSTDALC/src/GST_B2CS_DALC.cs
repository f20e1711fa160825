/*
 * Reads the B2CS rows for one assessee, premise, financial year and month through the base select,
 * using unaliased column names. Errors are logged and an empty DataSet is returned.
 */
using System;
using System.Collections.Generic;

namespace GSTDALC
{
    public partial class GST_B2CS_DALC:BaseDALC
    {
        Dictionary<string, string> logTable;
        public GST_B2CS_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {


        }

        /// <summary>
        /// System.Data and WebtelException are not imported here, so those types are written fully
        /// qualified.
        /// </summary>
        public System.Data.DataSet GetCurrentMonthData(double AssesseeId, double PremiseId, int Fyear,int  MonthId, ref WebtelException.WebtelException webexception)
        {
            System.Data.DataSet obj_DataSet = new System.Data.DataSet();
            logTable = hashDefault();

            try
            {
                hashReplaceOrAdd(logTable, "WHERE", string.Format("WHERE ASSESSEEID={0} AND PREMISEID={1} AND FINYEAR={2} AND MONTHID={3}",
                AssesseeId, PremiseId, Fyear, MonthId));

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
