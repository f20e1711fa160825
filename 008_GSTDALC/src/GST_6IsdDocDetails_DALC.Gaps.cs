using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_6IsdDocDetails_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_6IsdDocDetails_DALC
    {
        private static class ApplicationActions
        {
            public const string GetDocDetails_New = "#GetDocDetails_New@";
            public const string GetDocumentDetails = "#GetDocumentDetails@";
            public const string GetISDDetails_New = "#GetISDDetails_New@";
        }

        private static class ApplicationDataType
        {
            public const GSTUtility.DatabaseType MYSQL = GSTUtility.DatabaseType.MySql;
            public const GSTUtility.DatabaseType Oracle = GSTUtility.DatabaseType.Oracle;
        }
    }
}
