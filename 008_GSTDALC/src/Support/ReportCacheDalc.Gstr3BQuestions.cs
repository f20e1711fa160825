/*
 * Saves and reads one month's GSTR-3B question answers in the database named by the class's
 * mdl_dbname.
 */
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace Support
{
    /// <summary>
    /// The GSTR-3B questions calls of GetRemotClassObject.StagingAndGstr4.cs (GST_3B_Questions there): the month's
    /// answers in GST_3B_Questions (AssesseeId, PremiseId, Fyear, MonthId), saved with BaseDALC.InsertNew.
    /// </summary>
    internal sealed partial class ReportCacheDalc
    {
        private const string QuestionsTable = "GST_3B_Questions";

        public static bool Insert(ReportCacheDalc dalc, List<EntityPChild> entities, ref BrasatiaException.BrasatiaException webexception)
        {
            // A null holder is replaced first, so the caller always gets an error object back.
            if (webexception == null) webexception = new BrasatiaException.BrasatiaException();
            // InsertNew takes a WebtelException by reference; this local shares the caller's
            // object, but a reassignment inside InsertNew stays in the local.
            WebtelException.WebtelException error = webexception;
            return dalc.InsertNew(entities, ref error);
        }

        public DataSet GetCurrMonthData(long AssesseeId, long PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            // Values go in as name/value pairs matching the @ placeholders; ordering by Id returns
            // the answers in stored order.
            return ParameterisedQuery.Select(mdl_dbname, QuestionsTable,
                "select * from " + QuestionsTable + " where AssesseeId = @assessee and PremiseId = @premise and Fyear = @fyear and MonthId = @month order by Id",
                ref webexception, "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear, "@month", MonthId);
        }
    }
}
