/*
 * Reads amended B2CS rows for one assessee, premise, financial year and month through the base
 * select, filtering on the B alias. A failure is logged and an empty DataSet is returned.
 */
using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using WebtelException;

namespace GSTDALC
{
    public partial class GST_B2CSAmmdended_DALC : BaseDALC
    {
        Dictionary<string, string> logTable;
        public GST_B2CSAmmdended_DALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {


        }
        public DataSet GetDataAll(Double AssesseeId, Double PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            DataSet obj_DataSet = new DataSet();
            logTable = hashDefault();

            try
            {
                // The verbatim string keeps its line break, so the clause text spans two lines.
                // All four values are bare numbers; AssesseeId 3, PremiseId 7 and MonthId 4 give
                // B.ASSESSEEID=3, B.PREMISEID=7 and B.MONTHID=4.
                hashReplaceOrAdd(logTable, "WHERE", string.Format(@"WHERE B.ASSESSEEID={0} 
                                                AND B.PREMISEID={1} AND B.FINYEAR={2} AND B.MONTHID={3}",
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
