using System;

namespace GSTUtility
{
    /// <summary>
    /// Texts and keys the data layer builds its log lines and statements from.
    /// The statement and procedure texts (C_LINQ_*, SQL_*, VB_FETCH_*, GST_3BPBOF*) are not part of this source: reading one throws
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

        // Pieces of the account-package connection strings TBUtility builds.
        public const string SEMICOLON = ";";
        public const string COMMA = ",";
        public const string DATABASE = "Database=";
        public const string HOST = "Host=";
        public const string PORT = "Port=";
        public const string USER_ID = "User Id=";
        public const string PASSWORD = "Password=";
        public const string TRUSTED_CONNECTION = "Trusted_Connection=True;";
        /// <summary>The SQL Server database a connection test opens.</summary>
        public const string ACCT_MASTER_DB = "master";
        /// <summary>The backslash of a "server\instance" name, and its form escaped for a SQL text literal.</summary>
        public const string SERVER_SEPARATOR = "\\";
        public const string SERVER_SEPARATOR_ESCAPED = "\\\\";
        /// <summary>What DBCommon.TestConnection answers when the connection opened.</summary>
        public const int CONNECTION_SUCCESS = 1;
        /// <summary>The package id DBCommon takes for a connection that isn't made in advance.</summary>
        public const int NOT_PRECONNECT = 0;
        /// <summary>The mask shown in place of a saved password.</summary>
        public const string PASSWORD_MASK = "********";

        // Messages of TBUtility's login configuration.
        public const string MESSAGE_LOGIN_USER_BLANK = "Please enter the login user.";
        public const string MESSAGE_DATABASE_TYPE_BLANK = "Please select the database type.";
        public const string MESSAGE_SERVER_BLANK = "Please enter the database server.";
        public const string MESSAGE_PORT_BLANK = "Please enter the port.";
        public const string MESSAGE_LOGIN_USER_EXIST = "This login user already exists.";
        public const string MESSAGE_SUCCESS = "Saved successfully.";
        /// <summary>Shown when Delete is pressed with no login configuration selected.</summary>
        public const string M_0008 = "Please select a login configuration to delete.";
        /// <summary>Shown once the selected login configuration is deleted.</summary>
        public const string M_0009 = "The login configuration has been deleted.";

        /// <summary>The user roles; ids above Administrator's are ordinary users.</summary>
        public enum Role
        {
            Administrator = 1
        }

        public const string METHODBEGIN_TEXT = "Method begins: ";
        public const string METHODFAIL_TEXT = "Method failed: ";
        public const string C_STRING_AND = " AND ";
        public const string C_STRING_PIPE = "|";
        public const string C_DOT = ".";
        public const int C_INTEGER_DEFAULTVALUE = 0;
        /// <summary>The key under which a statement is handed in the data-access dictionaries.</summary>
        public const string C_LINQ_QUERY_TAG = "Query";
        public const string C_STRING_IMP = "IMP";
        public const string C_STRING_INVOICE = "INVOICE";
        /// <summary>The name of the single numeric column a count statement gives back.</summary>
        public const string C_NUMERIC_COLUMN = "NumericValue";
        /// <summary>The data-access name and method joined (with C_DOT) into the name hardDeleteData runs.</summary>
        public const string C_DATAACCESS_REVERSE_VAT_REGISTER = "ReverseVatRegister";
        public const string METHOD_HARDDELETE = "HardDelete";
        /// <summary>The status text a failed select leaves in the carrier.</summary>
        public const string C_SQL_SELECT_FAIL_MESSAGE = "Select failed";
        /// <summary>A key and its value put into the query dictionary beside the queries.</summary>
        public const string C_DATAACCESS_KEYWORD_CONSTVALUE = "ConstValue";
        public const string C_DATAACCESS_KEYWORD_QUERYNAME = "QueryName";

        private static NotSupportedException QueryTextMissing(string name)
        {
            return new NotSupportedException("The statement text " + name + " is not part of this source.");
        }

        public static string VB_FETCH_LOGIN_CONFIGURATION_LIST { get { throw QueryTextMissing("VB_FETCH_LOGIN_CONFIGURATION_LIST"); } }
        public static string SQL_CHECK_LOGIN_USER_EXIST { get { throw QueryTextMissing("SQL_CHECK_LOGIN_USER_EXIST"); } }
        public static string SQL_EXCLUDE_REG_KEY { get { throw QueryTextMissing("SQL_EXCLUDE_REG_KEY"); } }
        public static string SQL_INSERT_LOGIN_CONFIGURATION { get { throw QueryTextMissing("SQL_INSERT_LOGIN_CONFIGURATION"); } }
        public static string SQL_UPDATE_LOGIN_CONFIGURATION { get { throw QueryTextMissing("SQL_UPDATE_LOGIN_CONFIGURATION"); } }
        public static string SQL_DELETE_LOGIN_CONFIGURATION { get { throw QueryTextMissing("SQL_DELETE_LOGIN_CONFIGURATION"); } }
        public static string GST_3BPBOFUnRegDL { get { throw QueryTextMissing("GST_3BPBOFUnRegDL"); } }
        public static string GST_3BPBOFCompDL { get { throw QueryTextMissing("GST_3BPBOFCompDL"); } }
        public static string GST_3BPBOFUinRegDL { get { throw QueryTextMissing("GST_3BPBOFUinRegDL"); } }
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
