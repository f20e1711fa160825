using System;
using System.Collections.Generic;
using System.Data;
using GSTDALC;
using GSTEntity;

namespace GSTDAL
{
    /// <summary>
    /// The Tally company list and export GetRemotClassObject.ReportsAndAnnualAudit.cs reads for the EICT client. The
    /// company list comes from the saved Tally company list (GST_TallyCompList_DALC.GetComplist).
    /// The B2B export reads Tally itself, which is not part of this source (006 TBUtility talks to
    /// Tally's XML port); it stops with NotSupportedException.
    /// </summary>
    public static class EICTDAL
    {
        public static List<GST_TallyCompList> GST_GetTallyCompList(GST_TallyCompList_DALC dalc)
        {
            BrasatiaException.BrasatiaException error = new BrasatiaException.BrasatiaException();
            List<GST_TallyCompList> list = new List<GST_TallyCompList>();
            DataSet ds = dalc.GetComplist(ref error);
            if (ds != null && ds.Tables.Count > 0)
            {
                foreach (DataRow row in ds.Tables[0].Rows)
                {
                    GST_TallyCompList company = new GST_TallyCompList();
                    company.Compname = Convert.ToString(row[ds.Tables[0].Columns.Contains("Compname") ? "Compname" : ds.Tables[0].Columns[0].ColumnName]);
                    list.Add(company);
                }
            }
            return list;
        }

        public static DataSet GST_Get_Tally_B2B_Export_DataSet(GST_TallyCompList_DALC dalc, string company, string PeriodFrom, string PeriodTo, long AssesseeId, string ELDABEX)
        {
            throw new NotSupportedException("The Tally B2B export reads Tally, which is not part of this source.");
        }
    }
}
