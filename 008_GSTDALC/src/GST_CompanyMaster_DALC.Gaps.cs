using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_CompanyMaster_DALC calls on itself that no file of this part holds; the helpers it shares with like classes stand in LoggedStepDALC.
    /// </summary>
    public partial class GST_CompanyMaster_DALC
    {
        private enum UserTypeENum
        {
            Admin = 1
        }

        private static class GSTConstants
        {
            public const int ZERO = 0;
            public const GSTUtility.DatabaseType paramRDBMS = GSTUtility.DatabaseType.MySql;
            public const GSTUtility.DatabaseType paramNOSQL = GSTUtility.DatabaseType.Oracle;
        }
    }
}
