/*
 * Supplies GST_Annexure_DALC with the helpers its query code uses: a select routed through
 * DalcQueryRunner, key and code constants, and small functions that read or write the error
 * object's code, flag and return value. There are also a UTF-8 Base64 encoder, a MySQL helper
 * factory, the upload folder, and runners for inserts and statements. The helpers keep no state of
 * their own; results and failures travel on the error object passed by ref.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_Annexure_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_Annexure_DALC
    {
        private DataSet executeSQl<T>(IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
        {
            return DalcQueryRunner.Select(this, queries, ref error);
        }

        private static class dicQueries
        {
            /// <summary>
            /// Returns a new empty dictionary on each call, so callers that fill it never share
            /// entries.
            /// </summary>
            public static Dictionary<string, string> GetDictionary() { return new Dictionary<string, string>(); }
        }

        private static class Queries
        {
            public const string GetAuditorName = "GetAuditorName";
        }

        /// <summary>The status codes: 1100 is a completed call, 6000 an attachment failure.</summary>
        private static class Errors
        {
            public const string Error1100 = "1100";
            public const string Error6000 = "6000";
        }

        private static class Functions
        {
            public static string GetErrorcontrol(WebtelException.WebtelException error) { return error == null ? null : error.ErrorCode; }
            public static string GetErrorName(string code) { return code; }
            public static void SetErrorcontrol(WebtelException.WebtelException error, string code) { if (error != null) error.ErrorCode = code; }

            /// <summary>
            /// Clears both the code and the IsError flag; as in SetErrorcontrol, a null error is
            /// left alone.
            /// </summary>
            public static void ResetError(WebtelException.WebtelException error)
            {
                if (error == null)
                    return;
                error.ErrorCode = null;
                error.IsError = false;
            }

            /// <summary>The id the last insert handed back on the error object (0 when none).</summary>
            public static int GetErrorDetailText(WebtelException.WebtelException error)
            {
                int id;
                // Example: a ReturnValue of 42 becomes "42" and yields 42. Null, text such as
                // "abc", or a number beyond the int range yields 0.
                return error != null && int.TryParse(Convert.ToString(error.ReturnValue), out id) ? id : 0;
            }
        }

        private static class Jsonprotector
        {
            /// <summary>
            /// Null encodes the same as empty text, so the result is never null; for example, "ab"
            /// gives "YWI=".
            /// </summary>
            public static string Base64Encode(string text) { return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(text ?? string.Empty)); }
        }

        private static class DbType
        {
            /// <summary>
            /// Inside GST_Annexure_DALC, the name DbType resolves to this nested class rather than
            /// the System.Data.DbType imported above.
            /// </summary>
            public const GSTUtility.DatabaseType MySql = GSTUtility.DatabaseType.MySql;
            public const GSTUtility.DatabaseType Oracle = GSTUtility.DatabaseType.Oracle;
        }

        private static class clsCore
        {
            public static class Core
            {
                public static class MySQLCon
                {
                    public static clsMySQLDatabaseUtil InitMySQL(string databaseName) { return new clsMySQLDatabaseUtil(databaseName); }
                }
            }
        }

        /// <summary>The upload folder the annexure attachments are kept under.</summary>
        private static class PathHelper
        {
            /// <summary>
            /// Example: with StartupPath C:\App the result is C:\App\Uploads; the folder is not
            /// created here.
            /// </summary>
            public static string GetUploadRootPath() { return System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "Uploads"); }
        }

        /// <summary>Saves the entity records in one transaction (BaseDALC.Insert_New).</summary>
        private bool WriteTRANSACTION<T>(List<GSTEntity.EntityPChild> records, ref T error) where T : WebtelException.WebtelException, new()
        {
            if (error == null)
                error = new T();
            // Copied into a WebtelException variable because a ref argument must match the
            // parameter type exactly, and T may be a subtype. The null check above ensures
            // Insert_New always gets an object.
            WebtelException.WebtelException carrier = error;
            return Insert_New(records, ref carrier);
        }

        private bool ExecuteNormal<T>(ArrayList statements, ref T error) where T : WebtelException.WebtelException, new()
        {
            List<string> list = new List<string>();
            foreach (object statement in statements)
                list.Add(Convert.ToString(statement));
            return DalcQueryRunner.Execute(this, list, ref error);
        }
    }
}
