/*
 * Gathers the small members that the staging error-list code calls. Most are static nested classes
 * with one-line wrappers over string, file, XML and parse operations, each with its own handling
 * of null input. A separate group commits or rolls back a DbTransaction and does nothing when the
 * transaction is null. Logging and status calls write to a WebtelException: they go through
 * DalcLog.Error, or DalcLog.Info for BaseDAO.Logger and Util.AddLog, or set ErrorCode and IsError
 * directly. The two ExecuteCommand and TryInsertErrorRecord bridges pass the caller's error object
 * to overloads that take a different error type.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Xml;

namespace GSTDALC
{
    /// <summary>
    /// What the GST_StagingErrorList_DALC pieces call on the class itself and on helpers no file of
    /// this part holds: the settings-file readers of the constructor, text helpers, and the status
    /// and log helpers (joined to the error object through DalcLog).
    /// </summary>
    public partial class GST_StagingErrorList_DALC
    {
        /// <summary>
        /// A null name becomes an empty string before trimming, so " mysql " and "MySQL" both
        /// normalise to "MYSQL" and null normalises to "".
        /// </summary>
        private static class ClientNameNormalizer
        {
            /// <summary>The provider name as compared: trimmed, upper case.</summary>
            public static string Normalize(string text) { return (text ?? string.Empty).Trim().ToUpperInvariant(); }
        }

        /// <summary>
        /// The comparison is ordinal and ignores case, so two nulls count as equal but a null and
        /// an empty string do not.
        /// </summary>
        private static class StringEquality
        {
            public static bool AreEqual(string first, string second) { return string.Equals(first, second, StringComparison.OrdinalIgnoreCase); }
        }

        /// <summary>
        /// string.Concat writes a null part as nothing, so a null among the parts does not throw.
        /// </summary>
        private static class StringConcatenator
        {
            public static string Concat(params object[] parts) { return string.Concat(parts); }
        }

        /// <summary>
        /// File.Exists returns false for a null or empty path instead of throwing. Callers can
        /// therefore pass an unset path straight in.
        /// </summary>
        private static class FileChecker
        {
            public static bool Exists(string path) { return File.Exists(path); }
        }

        /// <summary>
        /// Each call returns a new, empty document, so nothing loaded into one call's document
        /// carries over to another.
        /// </summary>
        private static class XmlFactory
        {
            public static XmlDataDocument CreateDataDocument() { return new XmlDataDocument(); }
        }

        /// <summary>
        /// XmlDocument.Load throws when the file is missing or is not well-formed XML. This wrapper
        /// lets that exception reach the caller.
        /// </summary>
        private static class XmlLoader
        {
            public static void Load(XmlDocument document, string path) { document.Load(path); }
        }

        private static class XmlNavigator
        {
            /// <summary>
            /// A null node gives back null instead of throwing, so chained lookups can pass a
            /// missing parent straight through.
            /// </summary>
            public static XmlNode SelectSingleNode(XmlNode node, string path) { return node == null ? null : node.SelectSingleNode(path); }
        }

        private static class NodeAccessor
        {
            /// <summary>
            /// Passes null through. Together with Clean below, a missing node's value ends up as an
            /// empty string.
            /// </summary>
            public static string GetValue(XmlNode node) { return node == null ? null : node.InnerText; }
        }

        private static class NodeText
        {
            /// <summary>
            /// Null becomes an empty string and any other text is trimmed. For example, a node that
            /// SelectSingleNode could not find gives null, GetValue passes it on as null, and Clean
            /// returns "".
            /// </summary>
            public static string Clean(string text) { return text == null ? string.Empty : text.Trim(); }
        }

        private static class IntParser
        {
            /// <summary>
            /// Any text that int.TryParse rejects gives 0. Surrounding spaces are allowed, so " 12
            /// " gives 12, while "abc", an empty string and "2147483648" (one past int.MaxValue)
            /// all give 0. A stored 0 therefore looks the same as a bad value.
            /// </summary>
            public static int Parse(string text) { int result; return int.TryParse(text, out result) ? result : 0; }
        }

        /// <summary>The encoded table is not part of this source; this loader exists only so that its callers compile.</summary>
        private static class Resource
        {
            public static string GSTR1Gstin { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string GSTR1Month { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string GSTR1UnitCode { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string GSTR1Year { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string GSTREGSTIN { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string GSTRGSTIN { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string GSTRStaging { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string IWTM1Gstin { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string IWTMGstin { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string STAG_ERR_GSTIN1 { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string STAG_ERR_GSTIN2 { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string STAG_ERR_TBNAME { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string STAG_ERR_TBNAME2 { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string StagingErrorDetail { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string StagingErrorDetails { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
        }

        /// <summary>The encoded table is not part of this source; this loader exists only so that its callers compile.</summary>
        private static class ChangeWord
        {
            public static string AndDisplayYear { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string AndMonth { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string AndRoleGSTIN { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Dvv_ValuesCheck { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Equals_Space { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Group2 { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Group8 { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Nts_EmptyInv { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Nts_NumberInv { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qsj_Amendment { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qsq_DISPLAYVALUE { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qvj_HSNSummary { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qvp_AndDivision { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qvr_AndRoleUnit { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qvt_SupLiability { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qvu_Orderby { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qvv_CheckSt { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qvv_ITCRecon { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qvw_AndUnit { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qvx_CheckStaginG { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qvy_CheckTrim { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qwa_GroupBy { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qwb_ValidConst { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qwc_InvalidConst { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qwf_ErrorSp { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qwh_AndUnitCode { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qwj_SupPaidITC { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qwz_Empty { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Qxa_WhereCheck { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Rcv_Like { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string Row_EmptyInvv { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string SubGroup2 { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_Gstin_All { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_Qpa_B2C { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_Qqn_Impdc { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_Qsa_B2CS { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_Qsb_B2CS { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_Qus_Debit_Credit { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_Qvm_Advances { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_Qvn_ADVANCES { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_Qvo_Hsn_Summary_v1 { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_Qwy_Docss { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_Sku_GSTR2_Format { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_Sqc_SELECT { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_get_UNION_ { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_nem_UNION_ { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_qpz_FormNumber { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_qva_Number { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_qvc_nilRated { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_qvk_Hsn { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_qvq_Hsn_P1 { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_qvr_Advance_Adjustment { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_qvs_Adjustment_Liability { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_qvu_Liability_Pay { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_qvw_ITC { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_qvx_Paid { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_qvy_Imports { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string of_qvz_ITCImports { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string os { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string qvz { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string qwd { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
        }

        /// <summary>The encoded table is not part of this source; this loader exists only so that its callers compile.</summary>
        private static class SystemResources
        {
            public static string CommonOrderByClause { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string ErrorLogFileName { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string ErrorLogPrefix { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string ExceptionCodeFailure { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string ExceptionCodeSuccess { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string GstinAllValue { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string STG_Form_ErrorlistGSTIN_NoFILTER_GROUPBY { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string STG_PENDING_ERROR_GROUPBY { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string StgPendingErrListselect { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string StgPendingErrorDetailsTableName { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string StgPendingErrorFilterEnd { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string StgPendingErrorMonthWhere { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string StgPendingErrorTableName { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string StgPendingErrorfyearWhere { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string StgPendingErrorgstinWhere { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string StgPendingUnitCodeErrorWhere { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string StgPendingUnitCodeFormWhere { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string StgPendingUnitCodeOnlyErrorWhere { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string StgPendingUnitCodeWhere { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            public static string UnitCodeFilter { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
        }

        private static class Properties
        {
            /// <summary>The encoded table is not part of this source; this loader exists only so that its callers compile.</summary>
            public static class Resources
            {
                public static string STAG_ERR_GSTIN { get { throw new NotSupportedException("The staging error text is not part of this source."); } }
            }

        }

        /// <summary>
        /// The values are numbered in declaration order, so GSTR is 0. In EnumSearchOptions, And is
        /// 0. In EnumWebResultType, Successfully is 0 and NoRecord is 1.
        /// </summary>
        private enum EnumFormTypeCategory { GSTR }

        private enum EnumSearchOptions { And }

        private enum EnumWebResultType { Successfully, NoRecord }

        private static class RegFunctions
        {
            /// <summary>
            /// Returns the same base path that FileSettingsHelper.GetDBPath and Alralio's
            /// BackupFolder start from, so all three resolve against one folder.
            /// </summary>
            public static string GetInstallDirectory() { return Support.AppDataPaths.GetBasePath(); }
        }

        private static class GlobalVariables
        {
            /// <summary>
            /// A null error object is skipped silently. Otherwise ErrorCode is overwritten with the
            /// given status text.
            /// </summary>
            public static void ChangeFlagStatus(WebtelException.WebtelException error, string status) { if (error != null) error.ErrorCode = status; }
            public static void AddErrorMessage_to_webex(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
            /// <summary>
            /// Commit and rollback here do nothing for a null transaction. TransactionUtils,
            /// ObjDalHelper and rTransaction repeat the same null check, so they behave the same.
            /// </summary>
            public static void CommitTransaction(System.Data.Common.DbTransaction transaction) { if (transaction != null) transaction.Commit(); }
            public static void RollbackTransaction(System.Data.Common.DbTransaction transaction) { if (transaction != null) transaction.Rollback(); }

            /// <summary>The encoded event-log texts are not part of this source.</summary>
            public static string EventLog_Val(int id) { throw new NotSupportedException("The staging event-log text table is not part of this source (entry " + id + ")."); }

            /// <summary>The date text re-written from one pattern to another (patterns as the callers write them, mm = month).</summary>
            public static string changeDateFormat(string value, string fromPattern, string toPattern)
            {
                // Every lowercase "mm" in both patterns is turned into "MM", so callers write mm
                // for the month. A pattern such as "dd/mm/yyyy" is used as "dd/MM/yyyy", and in
                // these patterns mm means month wherever it appears. ParseExact throws a
                // FormatException when the value does not match the source pattern.
                DateTime date = DateTime.ParseExact(value, fromPattern.Replace("mm", "MM"), System.Globalization.CultureInfo.InvariantCulture);
                // Because formatting uses the invariant culture, a "/" in the target pattern is
                // written as "/", whatever the machine's regional settings are.
                return date.ToString(toPattern.Replace("mm", "MM"), System.Globalization.CultureInfo.InvariantCulture);
            }
        }

        private static class FilterBuilder
        {
            /// <summary>
            /// A null value adds nothing. The prefix and suffix are joined exactly as given, so any
            /// spacing or quoting must already be part of them.
            /// </summary>
            public static string Build(string prefix, object value, string suffix) { return string.Concat(prefix, value, suffix); }
        }

        private static class StringFormatter
        {
            /// <summary>
            /// string.Format throws a FormatException when the format string refers to a
            /// placeholder index beyond the number of values passed.
            /// </summary>
            public static string Format(string format, params object[] values) { return string.Format(format, values); }
        }

        private static class StringLength
        {
            /// <summary>
            /// Null counts as length 0, so an empty string and null give the same result.
            /// </summary>
            public static int Of(string text) { return text == null ? 0 : text.Length; }
        }

        private static class Matcher
        {
            /// <summary>
            /// Both texts must be non-null, and case is ignored. An empty part always matches,
            /// because IndexOf of an empty string returns 0.
            /// </summary>
            public static bool Contains(string text, string part) { return text != null && part != null && text.IndexOf(part, StringComparison.OrdinalIgnoreCase) >= 0; }
        }

        /// <summary>
        /// A null text becomes "" before Replace. The suffix is added after replacing, so Replace
        /// never touches the suffix. An empty part makes string.Replace throw an ArgumentException.
        /// </summary>
        private static class Replacer
        {
            /// <summary>The text with the part replaced, the suffix appended.</summary>
            public static string ReplaceAndAppend(string text, string part, string replacement, string suffix) { return (text ?? string.Empty).Replace(part, replacement) + suffix; }
        }

        /// <summary>
        /// A generic T cannot be passed by ref where a WebtelException is expected, so the error is
        /// copied into a local variable of the base type first.
        /// </summary>
        private bool TryInsertErrorRecord<T>(string statement, ref T error) where T : WebtelException.WebtelException, new()
        {
            // A null error is replaced by a new T. The caller's variable then refers to that
            // object, and writes made through the carrier stay visible to the caller.
            if (error == null)
                error = new T();
            WebtelException.WebtelException carrier = error;
            // If the WebtelException overload assigns a different object to carrier, only the
            // local variable changes. The caller's error keeps the object it had before.
            return TryInsertErrorRecord(statement, ref carrier);
        }
        /// <summary>Form types and provider names as the callers compare them (upper case), status texts as their own names.</summary>
        private static class GstConstants
        {
            /// <summary>
            /// The values match the constant names, with the Purchase_ values in upper case.
            /// Comparisons against them therefore need upper-case input.
            /// </summary>
            public const string EY_SAVE_FORM_TYPE = "EY_SAVE_FORM_TYPE";
            public const string EY_CDNR_FORM_TYPE = "EY_CDNR_FORM_TYPE";
            public const string EY_CDNUR_FORM_TYPE = "EY_CDNUR_FORM_TYPE";
            public const string EY_NIL_FORM_TYPE = "EY_NIL_FORM_TYPE";
            public const string EY_HSN_FORM_TYPE = "EY_HSN_FORM_TYPE";
            public const string EY_B2CS_FORM_TYPE = "EY_B2CS_FORM_TYPE";
            public const string EY_EXPORT_FORM_TYPE = "EY_EXPORT_FORM_TYPE";
            public const string EY_DOC_FORM_TYPE = "EY_DOC_FORM_TYPE";
            public const string Purchase_B2B_FORM_TYPE = "PURCHASE_B2B_FORM_TYPE";
            public const string Purchase_ISD_FORM_TYPE = "PURCHASE_ISD_FORM_TYPE";
            public const string Purchase_B2BRVS_FORM_TYPE = "PURCHASE_B2BRVS_FORM_TYPE";
            public const string Purchase_IMPG_FORM_TYPE = "PURCHASE_IMPG_FORM_TYPE";
            public const string Purchase_HSN_FORM_TYPE = "PURCHASE_HSN_FORM_TYPE";
            public const string MY_SQL_DB = "MYSQL";
            /// <summary>
            /// ExecuteCommand picks its SQL Server branch by looking for
            /// AppStringConstants.SQLSERVER_DATABASE ("SQLSERVER") in the upper-cased provider
            /// name. A provider named just "MSSQL" is not matched there.
            /// </summary>
            public const string MS_SQL_DB = "MSSQL";
            public const string ORALCE_DB = "ORACLE";
            public const string DELETE_STAGING_DATA = "DELETE_STAGING_DATA";
            public const string SUCCESS = "SUCCESS";
            public const string ERROR = "ERROR";
        }

        /// <summary>
        /// Each key's value is its own name.
        /// </summary>
        private const string PARAMETERERRMSG = "PARAMETERERRMSG";
        private const string SUCCESSMSG = "SUCCESSMSG";
        private const string CAPTIONERRMSG1 = "CAPTIONERRMSG1";

        private static class ExceptionLogClass
        {
            /// <summary>
            /// Writes the text to the error object through DalcLog.Error, the same call that most
            /// logging wrappers in this class end in.
            /// </summary>
            public static void LogEntry(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        private static class GSTUtilityClass
        {
            /// <summary>The text quoted as an SQL literal (quotes doubled), between the given prefix and suffix.</summary>
            public static string toSqlString(string text, string prefix, string suffix) { return prefix + (text ?? string.Empty).Replace("'", "''") + suffix; }

            /// <summary>The program kinds the push readers tell apart by ApplicationDatatype.</summary>
            public static class ApplicationType
            {
                /// <summary>
                /// Callers tell the program kinds apart by DatabaseType value: accounting software
                /// matches MySql and web with Excel matches MsSql.
                /// </summary>
                public const GSTUtility.DatabaseType AccountingSoftware = GSTUtility.DatabaseType.MySql;
                public const GSTUtility.DatabaseType WebWithExcel = GSTUtility.DatabaseType.MsSql;
            }
        }

        private DataSet DataSetHandler<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
        {
            // Passes this DALC instance, the query dictionary and the caller's error object to
            // DalcQueryRunner.Select and returns its DataSet unchanged.
            return DalcQueryRunner.Select(this, queries, ref error);
        }

        private static class objGST
        {
            /// <summary>Runs the delete of the temporary tables on this machine's connection (the connection object is the caller's).</summary>
            public static bool DeleteTmpTables<T>(object connection, string statement, ref T error) where T : WebtelException.WebtelException, new()
            {
                // An object that is not a clsMySQLDatabaseUtil gives null here, so the method
                // returns false without running the statement or logging anything.
                clsMySQLDatabaseUtil db = connection as clsMySQLDatabaseUtil;
                // If the connection cannot be opened, the method returns false before the try
                // block. The finally block's close is then never reached, and error is left as it
                // was.
                if (db == null || !db.OpenConnection())
                    return false;
                try
                {
                    db.ExecuteNonQuery(new MySql.Data.MySqlClient.MySqlCommand(statement));
                    return true;
                }
                catch (Exception ex)
                {
                    // Only failures of the statement itself are logged, as formatted exception
                    // text on the caller's error object.
                    DalcLog.Error(error, DalcLog.Format(ex));
                    return false;
                }
                finally
                {
                    // The connection is closed on both success and failure. The caller's
                    // connection object is therefore always closed when this returns after an
                    // open.
                    db.CloseConnection();
                }
            }
        }

        private static class MasterDAL
        {
            /// <summary>The validation-list queries and their count texts (MasterDAL.GetStringValue ids) are not part of this source.</summary>
            public static DataSet GetQueryResultList(BaseDALC dalc, Func<GSTEntity.EntityPChild, Tuple<string, string, int, int, string>>[] selectors, Func<DataRow, string>[] readers, out BrasatiaException.BrasatiaException error)
            {
                error = new BrasatiaException.BrasatiaException();
                throw new NotSupportedException("The validation-list queries are not part of this source.");
            }

            public static string GetStringValue(string id, string value)
            {
                throw new NotSupportedException("The validation-list text table is not part of this source (entry " + id + ").");
            }
        }

        private static class ConstantCollection
        {
            /// <summary>
            /// Each key's value is its own name.
            /// </summary>
            public const string LOGFILE_BLANKRETURNSTRING = "LOGFILE_BLANKRETURNSTRING";
            public const string LOGFILE_RETURNOBJECTNULL = "LOGFILE_RETURNOBJECTNULL";
        }

        private static class BaseDAO
        {
            /// <summary>
            /// Writes to DalcLog.Info rather than DalcLog.Error, so these entries are not logged as
            /// errors.
            /// </summary>
            public static void Logger(WebtelException.WebtelException error, object text) { DalcLog.Info(error, text); }
        }

        private static class ExceptionHandlerAccessor
        {
            /// <summary>
            /// Passes the text to DalcLog.Error. The method name is kept as written, so callers
            /// must use this exact spelling.
            /// </summary>
            public static void ExceptionHanlder(WebtelException.WebtelException error, object text) { DalcLog.Error(error, text); }
        }

        private sealed class ExceptionUtility
        {
            /// <summary>
            /// The single instance is created as soon as the class is first used. getInstance
            /// always returns that same object.
            /// </summary>
            private static readonly ExceptionUtility instance = new ExceptionUtility();
            public static ExceptionUtility getInstance() { return instance; }
            public static string StackTraceFormatter(Exception ex) { return DalcLog.Format(ex); }
            public static void LogError(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
            /// <summary>
            /// Formats the exception with DalcLog.Format, which the static StackTraceFormatter also
            /// uses, and logs it on the error object as an error.
            /// </summary>
            public void ProcessException(WebtelException.WebtelException error, Exception ex) { DalcLog.Error(error, DalcLog.Format(ex)); }
        }

        private static class Util
        {
            public static void AddErrorLog(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
            /// <summary>
            /// Unlike AddErrorLog just above, this goes to DalcLog.Info.
            /// </summary>
            public static void AddLog(WebtelException.WebtelException error, string text) { DalcLog.Info(error, text); }

            /// <summary>The text cut to the column's maximum length (the filler is what a cut text ends with).</summary>
            public static string CheckMaxValue(string text, int maxLength, string filler)
            {
                // Text longer than the limit is cut so that the filler fits inside it. For
                // example, "ABCDEFGHIJ" (10 characters) with limit 8 and filler "..." keeps 8 − 3
                // = 5 characters and gives "ABCDE...", 8 characters in total. When the filler is
                // longer than the limit, Math.Max keeps 0 characters and the result is the filler
                // alone. A null text throws.
                return text.Length <= maxLength ? text : text.Substring(0, Math.Max(0, maxLength - filler.Length)) + filler;
            }
        }

        private static class StringHandling
        {
            /// <summary>
            /// Null becomes "". Upper-casing uses the invariant culture, so the result is the same
            /// whatever the machine's regional settings are.
            /// </summary>
            public static string UCase(string text) { return (text ?? string.Empty).ToUpperInvariant(); }

            /// <summary>The encoded text table is not part of this source.</summary>
            public static string GetString(int id) { throw new NotSupportedException("The staging text table is not part of this source (entry " + id + ")."); }
        }

        private static class UIConstants
        {
            /// <summary>
            /// The values are upper case, the same as GstConstants' MY_SQL_DB, MS_SQL_DB and
            /// ORALCE_DB.
            /// </summary>
            public const string MYSQL = "MYSQL";
            public const string MSSQL = "MSSQL";
            public const string ORACLE = "ORACLE";
            public const string VOUCHER_RECEIPT_NO = "VOUCHER_RECEIPT_NO";
        }

        /// <summary>The encoded table is not part of this source; this loader exists only so that its callers compile.</summary>
        private static class Queries
        {
            public static string GetTDSErrorquery() { throw new NotSupportedException("The TDS staging query is not part of this source."); }
            public static string UpdateErrorExeptionquery(string part) { throw new NotSupportedException("The TDS staging query is not part of this source."); }
            public static string UpdatetblPChildquery { get { throw new NotSupportedException("The TDS staging query is not part of this source."); } }
        }

        private static class TransactionUtils
        {
            /// <summary>
            /// Does nothing for a null transaction. Otherwise it commits or rolls back the
            /// transaction it is given.
            /// </summary>
            public static void CommitTransaction(System.Data.Common.DbTransaction transaction) { if (transaction != null) transaction.Commit(); }
            public static void RollbackTransaction(System.Data.Common.DbTransaction transaction) { if (transaction != null) transaction.Rollback(); }
        }

        private static class AppStringConstants
        {
            /// <summary>
            /// ExecuteCommand compares the upper-cased provider name with the literal "MYSQL" using
            /// ==, and only checks whether it contains SQLSERVER_DATABASE. So "MSSQLSERVER" reaches
            /// the SQL Server branch, while "MYSQL8" reaches none of the branches.
            /// </summary>
            public const string MYSQL_DATABASE = "MYSQL";
            public const string SQLSERVER_DATABASE = "SQLSERVER";
        }

        private static class AppConstants
        {
            public const string EMPTY_STRING = "";
        }

        private static class WebGSTClientMessageConstants
        {
            /// <summary>
            /// The value is its own name, as is UPDATE_PURCHASE_STAGING below.
            /// </summary>
            public const string STATUS_SUCCESS = "STATUS_SUCCESS";
        }

        private static class WebGSTClientMessages
        {
            public const string UPDATE_PURCHASE_STAGING = "UPDATE_PURCHASE_STAGING";
        }

        private static class ErrorLogHandler
        {
            /// <summary>
            /// Passes the query text to DalcLog.Error on the caller's error object.
            /// </summary>
            public static void LogSQLQueryException(WebtelException.WebtelException error, string text) { DalcLog.Error(error, text); }
        }

        /// <summary>The connection kind the purchase staging rows record (the MySQL provider in use).</summary>
        private sealed class DBConnParameterCache
        {
            /// <summary>
            /// A single shared instance, created when the class is first used.
            /// </summary>
            public static readonly DBConnParameterCache Instance = new DBConnParameterCache();
            /// <summary>
            /// Returns "MYSQL" every time, whatever providerName holds.
            /// </summary>
            public string ConnectionAbbreviation { get { return "MYSQL"; } }
        }

        /// <summary>Runs the statement with the caller's error object of either kind (ExecuteCommand).</summary>
        private bool ExecuteCommand(string statement, ref WebtelException.WebtelException error)
        {
            // When the caller's object is already a BrasatiaException, it is passed on and
            // ExecuteCommand writes to it directly. Otherwise, and also when error is null, a new
            // carrier is used.
            BrasatiaException.BrasatiaException carrier = error as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            // ExecuteCommand sets carrier.ErrorCode to "Success" or "Failure" when a branch runs.
            // With an empty connection string or an unmatched provider, the carrier keeps whatever
            // ErrorCode it started with.
            bool result = ExecuteCommand(statement, ref carrier);
            // The copy back only happens when a separate carrier was used. A null error stays
            // null, and the caller only sees the bool result.
            if (!ReferenceEquals(carrier, error) && error != null)
            {
                // Copies the status code first, then logs the carrier's message text on the
                // caller's object through LogInfo.
                error.ErrorCode = carrier.ErrorCode;
                error.LogInfo(carrier.getExceptionMessage());
            }
            return result;
        }

        /// <summary>The state's name for its two-digit GST state code.</summary>
        private static string GetStateName(string stateCode)
        {
            // Text that is not a whole number, such as "" or "AB", gives an empty name.
            int code;
            if (!int.TryParse(stateCode, out code))
                return string.Empty;
            // The array index is the state code. Index 0 is blank so that code N reads names[N]:
            // "07" parses to 7 and gives "Delhi", and "27" gives "Maharashtra". The array holds 39
            // entries, covering codes 0 to 38.
            string[] names = { "", "Jammu and Kashmir", "Himachal Pradesh", "Punjab", "Chandigarh", "Uttarakhand", "Haryana", "Delhi", "Rajasthan", "Uttar Pradesh",
                "Bihar", "Sikkim", "Arunachal Pradesh", "Nagaland", "Manipur", "Mizoram", "Tripura", "Meghalaya", "Assam", "West Bengal",
                "Jharkhand", "Odisha", "Chhattisgarh", "Madhya Pradesh", "Gujarat", "Daman and Diu", "Dadra and Nagar Haveli and Daman and Diu", "Maharashtra", "Andhra Pradesh (Before Division)", "Karnataka",
                "Goa", "Lakshadweep", "Kerala", "Tamil Nadu", "Puducherry", "Andaman and Nicobar Islands", "Telangana", "Andhra Pradesh", "Ladakh" };
            // Code 97 lies outside the array, so it is checked on its own before the range test.
            if (code == 97)
                return "Other Territory";
            // Codes 0, below 0, and 39 to 96 or 98 and above give an empty string.
            return code > 0 && code < names.Length ? names[code] : string.Empty;
        }

        /// <summary>The provider kinds the advance-tax staging tells apart.</summary>
        private enum ConnectionType { MySQL, SQL, Oracle }

        /// <summary>The provider name read out as a connection kind and the status code of the error object.</summary>
        private static class GSTUtil
        {
            /// <summary>
            /// Only trims the name. Null becomes "", and the case is left as it is.
            /// </summary>
            public static string AssignVariables(string providerName) { return (providerName ?? string.Empty).Trim(); }

            /// <summary>The connection kind of the provider name ("MySQL", "Oracle", else "SQL").</summary>
            public static string lasldks(string providerName)
            {
                // The name is upper-cased so that the checks below ignore case. Null is treated as
                // "".
                string name = (providerName ?? string.Empty).ToUpperInvariant();
                // MYSQL is tested before ORACLE. Any other name, including an empty one, gives
                // "SQL". For example, "MySql.Data.MySqlClient" contains MYSQL and gives the enum
                // name "MySQL".
                return name.Contains("MYSQL") ? ConnectionType.MySQL.ToString() : name.Contains("ORACLE") ? ConnectionType.Oracle.ToString() : ConnectionType.SQL.ToString();
            }

            /// <summary>
            /// Returns the error object's status code, or null when there is no error object.
            /// </summary>
            public static string clsas(WebtelException.WebtelException error) { return error == null ? null : error.ErrorCode; }
        }

        private static class ObjDalHelper
        {
            /// <summary>
            /// Does nothing for a null transaction, the same as the other commit and rollback
            /// helpers here.
            /// </summary>
            public static void CommitTransaction(System.Data.Common.DbTransaction transaction) { if (transaction != null) transaction.Commit(); }
            public static void RollBackTransaction(System.Data.Common.DbTransaction transaction) { if (transaction != null) transaction.Rollback(); }
        }

        private sealed class StringUtilities
        {
            /// <summary>
            /// A single shared instance, created when the class is first used.
            /// </summary>
            private static readonly StringUtilities instance = new StringUtilities();
            public static StringUtilities getInstance() { return instance; }
            public bool IsEqual(string first, string second) { return string.Equals(first, second, StringComparison.OrdinalIgnoreCase); }
            /// <summary>
            /// True for null, empty, or whitespace-only text, because the text is trimmed before
            /// the check.
            /// </summary>
            public bool IsEmptyTrim(string text) { return string.IsNullOrEmpty(text == null ? null : text.Trim()); }
        }

        /// <summary>The ADO.NET provider of a provider name (GSTDBConstants' MYSQL_MOD, ORACLE_MOD, else MSSQL_MOD).</summary>
        private sealed class rConnect
        {
            /// <summary>
            /// A single shared instance, created when the class is first used.
            /// </summary>
            private static readonly rConnect instance = new rConnect();
            public static rConnect getInstance() { return instance; }

            public string getconnection(string providerName)
            {
                string name = (providerName ?? string.Empty).ToUpperInvariant();
                // Uses the same test order as GSTUtil.lasldks: MYSQL first, then ORACLE. Every
                // other name, including an empty one, falls back to the MSSQL module constant.
                return name.Contains("MYSQL") ? GSTUtility.GSTDBConstants.MYSQL_MOD : name.Contains("ORACLE") ? GSTUtility.GSTDBConstants.ORACLE_MOD : GSTUtility.GSTDBConstants.MSSQL_MOD;
            }
        }

        private sealed class rTransaction
        {
            private static readonly rTransaction instance = new rTransaction();
            public static rTransaction getInstance() { return instance; }
            /// <summary>
            /// Does nothing for a null transaction. Otherwise it commits or rolls back the
            /// transaction it is given.
            /// </summary>
            public void CommitToTran(System.Data.Common.DbTransaction transaction) { if (transaction != null) transaction.Commit(); }
            public void RollBackToTransanction(System.Data.Common.DbTransaction transaction) { if (transaction != null) transaction.Rollback(); }
        }

        private sealed class GeneralUtilities
        {
            /// <summary>
            /// A single shared instance, created when the class is first used.
            /// </summary>
            private static readonly GeneralUtilities instance = new GeneralUtilities();
            public static GeneralUtilities getInstance() { return instance; }

            /// <summary>A copy of the entity (binary serialisation), so the caller's record stays as it came.</summary>
            public object CloneObject(object entity)
            {
                using (MemoryStream stream = new MemoryStream())
                {
                    System.Runtime.Serialization.Formatters.Binary.BinaryFormatter formatter = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                    formatter.Serialize(stream, entity);
                    stream.Position = 0;
                    return formatter.Deserialize(stream);
                }
            }

            /// <summary>
            /// A null error object counts as success. Only an object with IsError set gives
            /// DALC_EXECUTION_FAIL.
            /// </summary>
            public string HasError(WebtelException.WebtelException error) { return error != null && error.IsError ? GSTUtility.GSTDBConstants.DALC_EXECUTION_FAIL : GSTUtility.GSTDBConstants.DALC_EXECUTION_SUCCESS; }

            /// <summary>
            /// Sets ErrorCode and IsError together, so HasError later reads back the status written
            /// here.
            /// </summary>
            public void SetExecuted(WebtelException.WebtelException error, string status)
            {
                if (error == null)
                    return;
                error.ErrorCode = status;
                // Any status other than DALC_EXECUTION_FAIL clears IsError, even if it was set
                // before.
                error.IsError = status == GSTUtility.GSTDBConstants.DALC_EXECUTION_FAIL;
            }
        }

        private static class Alralio
        {
            /// <summary>
            /// BackupFolder adds "Backup" to the base path with no separator, so the result is a
            /// subfolder only when the base path ends in a separator.
            /// </summary>
            public static class AppConfigInfo
            {
                /// <summary>The folder the staging configuration is backed up to.</summary>
                public static string BackupFolder { get { return Support.AppDataPaths.GetBasePath() + "Backup"; } }
            }
        }

        private static class CommonUtil
        {
            public static void CreateDirForFile(string path)
            {
                // GetDirectoryName gives "" for a bare file name and null for a root path. In both
                // cases nothing is created.
                string folder = Path.GetDirectoryName(path);
                // Directory.CreateDirectory also creates any missing parent folders and does
                // nothing when the folder already exists.
                if (!string.IsNullOrEmpty(folder))
                    Directory.CreateDirectory(folder);
            }

            /// <summary>
            /// Null becomes "" and single quotes are doubled, the same way as toSqlString but
            /// without the quotes around the result.
            /// </summary>
            public static string Escape(string text) { return (text ?? string.Empty).Replace("'", "''"); }
            public static string Replace(string text, string oldValue, string newValue) { return (text ?? string.Empty).Replace(oldValue, newValue); }
            /// <summary>
            /// Uses local time in a fixed "yyyy-MM-dd HH:mm:ss" pattern with a 24-hour clock, so
            /// the resulting texts sort in time order.
            /// </summary>
            public static string GetDateTime() { return DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"); }
        }

        private static class ErrorLog
        {
            /// <summary>Copies the file (overwriting only when asked).</summary>
            public static void FileLog(string source, string destination, bool overwrite)
            {
                // When overwriting is not allowed and the destination already exists, the copy is
                // skipped instead of letting File.Copy throw an IOException.
                if (overwrite || !File.Exists(destination))
                    File.Copy(source, destination, overwrite);
            }

            /// <summary>Appends the text to the log file.</summary>
            public static void FileLog(string path, string text)
            {
                // File.AppendAllText creates the file if it does not exist. No newline is added,
                // so callers must include their own.
                File.AppendAllText(path, text);
            }
        }

        private static class ErrorHandler
        {
            public static void AddError(ref WebtelException.WebtelException error)
            {
                // A null error is replaced by a new object through the ref parameter, so the
                // caller always gets an object back with IsError set.
                if (error == null)
                    error = new WebtelException.WebtelException();
                error.IsError = true;
            }

            public static void AddError(ref WebtelException.WebtelException error, string text)
            {
                AddError(ref error);
                // The flag is set before the text is logged, so the text is always recorded on an
                // object already marked as an error.
                DalcLog.Error(error, text);
            }
        }

        /// <summary>The staging schema and the live-connection kinds come from the staging settings, which are not part of this source.</summary>
        private static class WebFormsGST
        {
            /// <summary>
            /// These values are lower case, unlike the upper-case provider names in UIConstants and
            /// GstConstants.
            /// </summary>
            public const string DATABASE_MYSQL = "mysql";
            public const string DATABASE_ORACLE = "oracle";
            public const string DATABASE_SQL = "sql";
            public static bool sqllive_conn() { throw Hidden(); }
            public static bool oralive_conn() { throw Hidden(); }
            public static string wpfd_schemaname() { throw Hidden(); }
            public static string wpfd_darwinappmode() { throw Hidden(); }

            private static Exception Hidden()
            {
                return new NotSupportedException("The staging settings are not part of this source.");
            }
        }

        private static class convert
        {
            /// <summary>
            /// Convert.ToString returns "" for null. Convert.ToInt32 returns 0 for null, but throws
            /// for non-numeric text or DBNull.
            /// </summary>
            public static string ToString(object value) { return Convert.ToString(value); }
            public static int ToInt32(object value) { return Convert.ToInt32(value); }
        }

        /// <summary>The sale staging table's columns in the schema, comma-separated (Item1), and their count (Item2).</summary>
        private Tuple<string, int> GetStagingTableColumnNames(string schemaName)
        {
            // Opens a new connection to the database named by mdl_dbname, separate from the
            // connection and transaction that ExecuteCommand uses.
            clsMySQLDatabaseUtil db = new clsMySQLDatabaseUtil(mdl_dbname);
            // When the connection cannot be opened, the method returns an empty list with a count
            // of 0.
            if (!db.OpenConnection())
                return new Tuple<string, int>(string.Empty, 0);
            try
            {
                // The schema is passed as a parameter, while the table name is fixed. Ordering by
                // ordinal_position lists the columns in the table's own order.
                MySql.Data.MySqlClient.MySqlCommand command = new MySql.Data.MySqlClient.MySqlCommand("select column_name from information_schema.columns where table_schema = @schema and table_name = 'GST_pushdataSale' order by ordinal_position");
                command.Parameters.AddWithValue("@schema", schemaName);
                DataSet columns = db.GetDataSet(command);
                List<string> names = new List<string>();
                foreach (DataRow row in columns.Tables[0].Rows)
                    names.Add(Convert.ToString(row[0]));
                // The names are joined with commas and no spaces. For example, three columns a, b
                // and c give ("a,b,c", 3).
                return new Tuple<string, int>(string.Join(",", names), names.Count);
            }
            finally
            {
                // The connection is closed whether the query succeeds or throws.
                db.CloseConnection();
            }
        }

        /// <summary>A numeric column's value as SQL text (NULL when empty; quoted when asked).</summary>
        private static string GetString(string value, bool quoted = false)
        {
            // Null, empty, or whitespace-only input gives the unquoted SQL keyword NULL.
            if (string.IsNullOrEmpty(value == null ? null : value.Trim()))
                return "NULL";
            // A quoted value has its single quotes doubled and is wrapped in quotes, so "it's"
            // becomes "'it''s'". An unquoted value is returned exactly as given, without trimming.
            return quoted ? "'" + value.Replace("'", "''") + "'" : value;
        }

        /// <summary>Puts the status code on the error object.</summary>
        private static void ErrorInException(WebtelException.WebtelException error, string code)
        {
            // A null error object is ignored. Otherwise only ErrorCode is set, and IsError is left
            // unchanged.
            if (error != null)
                error.ErrorCode = code;
        }

        private static void SetWebErrEx(WebtelException.WebtelException error, string text)
        {
            // Logs the text as an error, the same as SetWebErrEx's other wrappers that call
            // DalcLog.Error.
            DalcLog.Error(error, text);
        }

        private sealed class FileSettingsHelper
        {
            /// <summary>
            /// A single shared instance, created when the class is first used.
            /// </summary>
            public static readonly FileSettingsHelper Instance = new FileSettingsHelper();

            /// <summary>The settings file's name is not part of this source.</summary>
            public static string NAMINGGSTSETTINGS { get { throw new NotSupportedException("The staging settings file name is not part of this source."); } }

            /// <summary>
            /// Returns the same base path as RegFunctions.GetInstallDirectory. GetConfigFilePath
            /// adds the settings file name directly to it, with no separator.
            /// </summary>
            public string GetDBPath() { return Support.AppDataPaths.GetBasePath(); }
        }
    }
}
