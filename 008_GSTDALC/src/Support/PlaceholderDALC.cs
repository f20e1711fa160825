using System;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace Support
{
    /// <summary>
    /// The return-profile data access of GetRemotClassObject.ImpgAndGstr2A.cs (GST_ManageReturnProfile_DALC): the
    /// profile rows are written by BaseDALC.InsertNew to GST_ManageReturnProfile and read back for an
    /// assessee's premise and financial year.
    /// </summary>
    internal sealed class PlaceholderDALC : BaseDALC
    {
        public PlaceholderDALC(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {
        }

        public DataSet GST_ManageReturnProfile_DALC_GetData(long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            string table = new GST_ManageReturnProfile().getTableName();
            return ParameterisedQuery.Select(mdl_dbname, table, "select * from " + table + " where AssesseeId = @assessee and PremiseId = @premise and Fyear = @fyear order by Id",
                ref webexception, "@assessee", AssesseeId, "@premise", PremiseId, "@fyear", Fyear);
        }
    }
}
