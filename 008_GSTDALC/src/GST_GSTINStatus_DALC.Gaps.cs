using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_GSTINStatus_DALC calls on itself that no file of this part holds; the helpers it shares with the other report-procedure DALC classes stand in ReportProcedureDALC.
    /// </summary>
    public partial class GST_GSTINStatus_DALC
    {
        private static class BrasatiaAPI
        {
            public static string CString(object value) { return Convert.ToString(value); }
        }
    }
}
