using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_FileToken_DALC calls on itself that no file of this part holds; the helpers it shares with the other report-procedure DALC classes stand in ReportProcedureDALC.
    /// </summary>
    public partial class GST_FileToken_DALC
    {
        private static class ApplicationDataType
        {
            public const GSTUtility.DatabaseType WB = GSTUtility.DatabaseType.MySql;
            public const GSTUtility.DatabaseType CST = GSTUtility.DatabaseType.MsSql;
        }
    }
}
