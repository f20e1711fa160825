using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_2PurchaseRegisterDump_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_2PurchaseRegisterDump_DALC
    {
        /// <summary>The database kinds the dump queries are written for, as values of DatabaseType.</summary>
        private static class DefaultConnection
        {
            public static class DefaultDatatype
            {
                public const GSTUtility.DatabaseType Oracle9i = GSTUtility.DatabaseType.Oracle;
                public const GSTUtility.DatabaseType Mysql_Odbc = GSTUtility.DatabaseType.MySql;
            }
        }

        private static class TaxPayerLevel
        {
            public const GSTUtility.PartyMasterLavel Assessee = GSTUtility.PartyMasterLavel.Company;
            public const GSTUtility.PartyMasterLavel Premises = GSTUtility.PartyMasterLavel.CompanyUnit;
        }

        private static class commonFlags
        {
            public static string GetSystemRunningMessage(Exception ex) { return DalcLog.Format(ex); }
        }

        private static class obj_CommonIn_DALC
        {
            public static DataSet ExecuteDataSetCommon<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new() { return DalcQueryRunner.Select(dalc, queries, ref error); }
        }

        private static partial class commLog
        {
            public static void MethodEnd(WebtelException.WebtelException error, object text) { DalcLog.Info(error, text); }
        }

        private static partial class logg
        {
            public static void Errors(WebtelException.WebtelException error, object text) { DalcLog.Error(error, text); }
        }
    }
}
