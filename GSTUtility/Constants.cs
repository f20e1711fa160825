using System;

namespace GSTUtility
{
    /// <summary>
    /// Texts and keys the data layer builds its log lines and statements from.
    /// The C_LINQ_* statement texts are not part of this source: reading one throws
    /// NotSupportedException, so the methods built on them stop there.
    /// </summary>
    public static class Constants
    {
        // The account-package database kinds, as listed in TBUtility's login configuration
        // (in AcctPkgDatabaseType's order: PowerLite, PostgreSQL, MS SQL, MySQL, Oracle).
        public const string ACCT_POWERLITE_DB = "PowerLite";
        public const string ACCT_POSTGRESQL_DB = "PostgreSQL";
        public const string ACCT_MSSQL_DB = "MS SQL Server";
        public const string ACCT_MYSQL_DB = "MySQL";
        public const string ACCT_ORACLE_DB = "Oracle";

        public const string METHODBEGIN_TEXT = "Method begins: ";
        public const string METHODFAIL_TEXT = "Method failed: ";
        public const string C_STRING_AND = " AND ";
        public const string C_STRING_PIPE = "|";
        public const string C_DOT = ".";
        public const int C_INTEGER_DEFAULTVALUE = 0;
        /// <summary>The key under which a statement is handed in the data-access dictionaries.</summary>
        public const string C_LINQ_QUERY_TAG = "Query";
        /// <summary>The status text a failed select leaves in the carrier.</summary>
        public const string C_SQL_SELECT_FAIL_MESSAGE = "Select failed";
        /// <summary>A key and its value put into the query dictionary beside the queries.</summary>
        public const string C_DATAACCESS_KEYWORD_CONSTVALUE = "ConstValue";
        public const string C_DATAACCESS_KEYWORD_QUERYNAME = "QueryName";

        private static NotSupportedException QueryTextMissing(string name)
        {
            return new NotSupportedException("The statement text " + name + " is not part of this source.");
        }

        public static string C_LINQ_GST1A_SAVEFORCOMPAREINVLINES_SELECT { get { throw QueryTextMissing("C_LINQ_GST1A_SAVEFORCOMPAREINVLINES_SELECT"); } }
        public static string C_LINQ_GST1A_SAVEFORCOMPAREMASTERDETAILS_SELECT { get { throw QueryTextMissing("C_LINQ_GST1A_SAVEFORCOMPAREMASTERDETAILS_SELECT"); } }
        public static string C_LINQ_GSTR1A_INVNOISEXIST_SELECT { get { throw QueryTextMissing("C_LINQ_GSTR1A_INVNOISEXIST_SELECT"); } }
        public static string C_LINQ_GSTR1A_SALEREGINVOICELINES_SELECT { get { throw QueryTextMissing("C_LINQ_GSTR1A_SALEREGINVOICELINES_SELECT"); } }
        public static string C_LINQ_GSTR1A_SALEREGINVOICELINES_SELECT_INTER { get { throw QueryTextMissing("C_LINQ_GSTR1A_SALEREGINVOICELINES_SELECT_INTER"); } }
        public static string C_LINQ_GSTR1A_SALEREGInvoiceleavedevents_SELECT { get { throw QueryTextMissing("C_LINQ_GSTR1A_SALEREGInvoiceleavedevents_SELECT"); } }
        public static string C_LINQ_GSTR1A_SALEREGTAXLINES_SELECT { get { throw QueryTextMissing("C_LINQ_GSTR1A_SALEREGTAXLINES_SELECT"); } }
        public static string C_LINQ_GSTR2A_TDSLISTBYID_SELECT { get { throw QueryTextMissing("C_LINQ_GSTR2A_TDSLISTBYID_SELECT"); } }
        public static string C_LINQ_GSTR2A_TDSLISTFORCOMPARE_SELECT { get { throw QueryTextMissing("C_LINQ_GSTR2A_TDSLISTFORCOMPARE_SELECT"); } }
        public static string C_LINQ_GSTR2A_TDSLIST_SELECT { get { throw QueryTextMissing("C_LINQ_GSTR2A_TDSLIST_SELECT"); } }
        public static string C_LINQ_GSTR2TSCREDIT_SELECT { get { throw QueryTextMissing("C_LINQ_GSTR2TSCREDIT_SELECT"); } }
        public static string C_LINQ_GSTR2TSCREDIT_SELECT_BY_ID { get { throw QueryTextMissing("C_LINQ_GSTR2TSCREDIT_SELECT_BY_ID"); } }
        public static string C_LINQ_GST_B2CSASlabSELECT { get { throw QueryTextMissing("C_LINQ_GST_B2CSASlabSELECT"); } }
        public static string C_LINQ_GST_HSNSUMM_OUTSUP_QTRLYINNAMT_SELECT { get { throw QueryTextMissing("C_LINQ_GST_HSNSUMM_OUTSUP_QTRLYINNAMT_SELECT"); } }
        public static string C_LINQ_GST_HSNSUMM_OUTSUP_QTRLYSAVING_SELECT { get { throw QueryTextMissing("C_LINQ_GST_HSNSUMM_OUTSUP_QTRLYSAVING_SELECT"); } }
        public static string C_LINQ_GST_HSNSUMM_OUTSUP_SELECT { get { throw QueryTextMissing("C_LINQ_GST_HSNSUMM_OUTSUP_SELECT"); } }
        public static string C_LINQ_GST_HSNSUMM_OUTSUP_SELECT_BYID { get { throw QueryTextMissing("C_LINQ_GST_HSNSUMM_OUTSUP_SELECT_BYID"); } }
        public static string C_LINQ_GST_PURCHASE_ANNUAL_HSNSUMM_SELECT_END { get { throw QueryTextMissing("C_LINQ_GST_PURCHASE_ANNUAL_HSNSUMM_SELECT_END"); } }
        public static string C_LINQ_GST_PURCHASE_ANNUAL_HSNSUMM_SELECT_INTER { get { throw QueryTextMissing("C_LINQ_GST_PURCHASE_ANNUAL_HSNSUMM_SELECT_INTER"); } }
        public static string C_LINQ_GST_PURCHASE_ANNUAL_HSNSUMM_SELECT_INTER_PART2 { get { throw QueryTextMissing("C_LINQ_GST_PURCHASE_ANNUAL_HSNSUMM_SELECT_INTER_PART2"); } }
        public static string C_LINQ_GST_PURCHASE_ANNUAL_HSNSUMM_SELECT_LOCAL { get { throw QueryTextMissing("C_LINQ_GST_PURCHASE_ANNUAL_HSNSUMM_SELECT_LOCAL"); } }
        public static string C_LINQ_GST_PURCHASE_ANNUAL_HSNSUMM_SELECT_LOCAL_PART2 { get { throw QueryTextMissing("C_LINQ_GST_PURCHASE_ANNUAL_HSNSUMM_SELECT_LOCAL_PART2"); } }
        public static string C_LINQ_GST_SALES_ANNUAL_HSNSUMM_SELECT { get { throw QueryTextMissing("C_LINQ_GST_SALES_ANNUAL_HSNSUMM_SELECT"); } }
        public static string C_LINQ_GST_SALES_ANNUAL_HSNSUMM_SELECT_END { get { throw QueryTextMissing("C_LINQ_GST_SALES_ANNUAL_HSNSUMM_SELECT_END"); } }
        public static string C_LINQ_GST_SALES_ANNUAL_HSNSUMM_SELECT_PART2 { get { throw QueryTextMissing("C_LINQ_GST_SALES_ANNUAL_HSNSUMM_SELECT_PART2"); } }
        public static string C_LINQ_GST_SALES_HSNSUMM_SELECT_DATAINSERT { get { throw QueryTextMissing("C_LINQ_GST_SALES_HSNSUMM_SELECT_DATAINSERT"); } }
        public static string C_LINQ_GST_SALES_HSNSUMM_SELECT_DATAINSERT_END { get { throw QueryTextMissing("C_LINQ_GST_SALES_HSNSUMM_SELECT_DATAINSERT_END"); } }
        public static string C_LINQ_GST_SALES_HSNSUMM_SELECT_DATAINSERT_PART2 { get { throw QueryTextMissing("C_LINQ_GST_SALES_HSNSUMM_SELECT_DATAINSERT_PART2"); } }
        public static string C_LINQ_QUERY_ANNUALHSN { get { throw QueryTextMissing("C_LINQ_QUERY_ANNUALHSN"); } }
        public static string C_LINQ_QUERY_LEAVELINES { get { throw QueryTextMissing("C_LINQ_QUERY_LEAVELINES"); } }
        public static string C_LINQ_QUERY_QTRLYHSN { get { throw QueryTextMissing("C_LINQ_QUERY_QTRLYHSN"); } }
        public static string C_LINQ_QUERY_TAXES { get { throw QueryTextMissing("C_LINQ_QUERY_TAXES"); } }
    }
}
