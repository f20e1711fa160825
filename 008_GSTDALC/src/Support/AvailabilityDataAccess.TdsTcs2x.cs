using System.Data;
using GSTEntity;

namespace Support
{
    /// <summary>
    /// The month's GSTR-2X TDS/TCS credit rows (GST_TdsTcs2x_DALC_GetCurrentMonthData of GetRemotClassObject.ImpgAndGstr2A.cs):
    /// the GST_TdsTcs2x rows BaseDALC.InsertNew writes, read back for an assessee's premise and month.
    /// </summary>
    internal sealed partial class AvailabilityDataAccess
    {
        public DataSet GST_TdsTcs2x_DALC_GetCurrentMonthData(long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            string table = new GST_TdsTcs2x().getTableName();
            return ParameterisedQuery.Select(mdl_dbname, table, "select * from " + table + " where AssesseeId = @assessee and PremiseId = @premise and Fyear = @fyear and MonthId = @month order by Id",
                ref webexception, "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear, "@month", Monthid);
        }
    }
}
