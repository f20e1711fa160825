using System;
using System.Data;

namespace Support
{
    /// <summary>
    /// DatabaseInitializer.GetDynamicReportData, the dynamic report data of the template database (TemplateUtility_DALC_GetDynamicReportData):
    /// the report query chosen by queryType is not part of this source; it stops with NotSupportedException.
    /// </summary>
    internal static class DatabaseInitializerDynamicReport
    {
        public static DataSet GetDynamicReportData(this DatabaseInitializer initializer, int queryType, ref WebtelException.WebtelException webexception)
        {
            throw new NotSupportedException("The dynamic report query " + queryType + " of the template database is not part of this source.");
        }
    }
}
