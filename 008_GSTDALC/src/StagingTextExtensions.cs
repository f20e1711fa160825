using System;

namespace GSTDALC
{
    /// <summary>
    /// The two extension forms GST_StagingErrorList_DALC.PartyAndSaleRegister calls: an exception as log text, and a
    /// comma-separated list of party codes with their save status ("P1=Success,P2=Success").
    /// </summary>
    internal static class StagingTextExtensions
    {
        public static string FormatException(this Exception ex)
        {
            return DalcLog.Format(ex);
        }

        public static string CombineCSV(this string list, string value, string status)
        {
            string entry = value + "=" + status;
            return string.IsNullOrEmpty(list) ? entry : list + "," + entry;
        }
    }
}
