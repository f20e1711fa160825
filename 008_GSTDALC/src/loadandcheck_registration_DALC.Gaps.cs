/*
 * Supplies loadandcheck_registration_DALC with procedure and query runners that all hand their
 * work to DalcQueryRunner with the calling DALC. It also supplies the names of the registration
 * result tables and the keys and texts of the registration queries. Table names and keys are
 * constants equal to their own names. The parameter names and query texts are getters that throw
 * NotSupportedException when read, so a method building a call stops at the first one it reads,
 * before any database work. Each runner is generic over the carrier type, so either carrier kind
 * passes by reference unchanged.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using MySql.Data.MySqlClient;

namespace GSTDALC
{
    /// <summary>
    /// What loadandcheck_registration_DALC calls on helpers no file of this part holds: the
    /// procedure and query runners (joined to BaseDALC through DalcQueryRunner) and the names of
    /// the registration tables. The result table names are their own names; the procedure
    /// parameter names and the registration query texts are not part of this source (reading one
    /// throws NotSupportedException, so the call that needs it stops there).
    /// </summary>
    public partial class loadandcheck_registration_DALC
    {
        /// <summary>
        /// Builds the exception without throwing it, so each getter below can throw it in one
        /// expression. The message carries the qualified member name given, which shows which text
        /// a failed call was reading.
        /// </summary>
        private static NotSupportedException NotPartOfSource(string name)
        {
            return new NotSupportedException("The text " + name + " is not part of this source.");
        }

        /// <summary>
        /// Runs a stored procedure with MySQL parameters. Its twin below takes SQL Server
        /// parameters, so the caller picks a runner by the database kind in use, and the parameter
        /// list must match that kind.
        /// </summary>
        private static class MySqlProcedureRunner
        {
            /// <summary>
            /// T is inferred as the exact type of the caller's carrier variable, so a
            /// BrasatiaException or a WebtelException can be passed by ref with no widening local.
            /// The new() constraint matches the one DalcQueryRunner asks for.
            /// </summary>
            public static DataSet GetDataSet<T>(BaseDALC dalc, string procedureName, List<MySqlParameter> parameters, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Procedure(dalc, procedureName, parameters, ref error);
            }
        }

        /// <summary>
        /// Same forwarding as the MySQL runner, for SQL Server parameter lists.
        /// </summary>
        private static class SqlProcedureRunner
        {
            /// <summary>
            /// Calls the DalcQueryRunner.Procedure form for SqlParameter lists, chosen by the
            /// list's element type.
            /// </summary>
            public static DataSet GetDataSet<T>(BaseDALC dalc, string procedureName, List<SqlParameter> parameters, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Procedure(dalc, procedureName, parameters, ref error);
            }
        }

        /// <summary>
        /// Runs a batch of plain selects rather than a procedure.
        /// </summary>
        private static class DataSetQuery
        {
            /// <summary>
            /// Each entry of queries is a result table name and its SQL. The registration reads use
            /// the KEY_ constants below as those table names.
            /// </summary>
            public static DataSet FillDataSet<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Select(dalc, queries, ref error);
            }
        }

        /// <summary>The registration tables (result table names) and the procedure's parameter names.</summary>
        private static class LoadAndCheckRegistrationEntity
        {
            /// <summary>
            /// Each value equals its constant's name. The first three match the KEY_ constants of
            /// the same name below, so a procedure result and a keyed query can name the same
            /// table.
            /// </summary>
            public const string SHOWREGEMP = "SHOWREGEMP";
            public const string SHOWREGN = "SHOWREGN";
            public const string SHOWREGPREM = "SHOWREGPREM";
            public const string SHOWREGPREMNO = "SHOWREGPREMNO";
            /// <summary>
            /// These are getters rather than constants because a constant can't throw. Reading one
            /// while building a parameter list raises NotSupportedException before any procedure
            /// runs.
            /// </summary>
            public static string CASSESSEEID { get { throw NotPartOfSource("LoadAndCheckRegistrationEntity.CASSESSEEID"); } }
            public static string CPREMISEID { get { throw NotPartOfSource("LoadAndCheckRegistrationEntity.CPREMISEID"); } }
        }

        private static class ProcedureLoadTableEntity
        {
            /// <summary>
            /// Holds the same text as LoadAndCheckRegistrationQueryEntity.KEY_SHOWREGBUSTR.
            /// </summary>
            public const string SHOWREGBUSTR = "SHOWREGBUSTR";
        }

        /// <summary>The keys the registration queries go under (table names) and their texts.</summary>
        private static class LoadAndCheckRegistrationQueryEntity
        {
            /// <summary>
            /// Each key is the result table name its query's rows are stored under in the returned
            /// DataSet, and each value equals its constant's name. A key can be used freely, but
            /// the matching texts below throw when read.
            /// </summary>
            public const string KEY_SHOWREG12 = "SHOWREG12";
            public const string KEY_SHOWREG13 = "SHOWREG13";
            public const string KEY_SHOWREG14 = "SHOWREG14";
            public const string KEY_SHOWREG15 = "SHOWREG15";
            public const string KEY_SHOWREG16 = "SHOWREG16";
            public const string KEY_SHOWREGBUSSTR1 = "SHOWREGBUSSTR1";
            public const string KEY_SHOWREGBUSTR = "SHOWREGBUSTR";
            public const string KEY_SHOWREGEMP = "SHOWREGEMP";
            public const string KEY_SHOWREGEMP1 = "SHOWREGEMP1";
            public const string KEY_SHOWREGN = "SHOWREGN";
            public const string KEY_SHOWREGN1 = "SHOWREGN1";
            public const string KEY_SHOWREGNPREMNO = "SHOWREGNPREMNO";
            public const string KEY_SHOWREGON12 = "SHOWREGON12";
            public const string KEY_SHOWREGPREM = "SHOWREGPREM";
            public const string KEY_SHOWREGPREM1 = "SHOWREGPREM1";
            public const string KEY_SHOWREGSPILT1 = "SHOWREGSPILT1";

            /// <summary>
            /// Each text is numbered after its key: SHOWREG12_1 to _3 go with KEY_SHOWREG12. A
            /// throwing getter keeps each failure to the one text read. A static field initializer
            /// that threw would instead make every static member of the class fail with
            /// TypeInitializationException.
            /// </summary>
            public static string SHOWREG12_1 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREG12_1"); } }
            public static string SHOWREG12_2 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREG12_2"); } }
            public static string SHOWREG12_3 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREG12_3"); } }
            public static string SHOWREG13_1 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREG13_1"); } }
            public static string SHOWREG13_2 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREG13_2"); } }
            public static string SHOWREG13_3 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREG13_3"); } }
            public static string SHOWREG14_1 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREG14_1"); } }
            public static string SHOWREG14_2 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREG14_2"); } }
            public static string SHOWREG14_3 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREG14_3"); } }
            public static string SHOWREG15_1 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREG15_1"); } }
            public static string SHOWREG15_2 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREG15_2"); } }
            public static string SHOWREG15_3 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREG15_3"); } }
            public static string SHOWREG16_1 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREG16_1"); } }
            public static string SHOWREG16_2 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREG16_2"); } }
            public static string SHOWREG16_3 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREG16_3"); } }
            public static string SHOWREGBUSSTR1_1 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGBUSSTR1_1"); } }
            public static string SHOWREGBUSSTR1_2 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGBUSSTR1_2"); } }
            public static string SHOWREGBUSSTR1_3 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGBUSSTR1_3"); } }
            /// <summary>
            /// The SHOWREGBUSTR group runs to six texts, where most groups have three.
            /// </summary>
            public static string SHOWREGBUSTR_1 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGBUSTR_1"); } }
            public static string SHOWREGBUSTR_2 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGBUSTR_2"); } }
            public static string SHOWREGBUSTR_3 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGBUSTR_3"); } }
            public static string SHOWREGBUSTR_4 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGBUSTR_4"); } }
            public static string SHOWREGBUSTR_5 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGBUSTR_5"); } }
            public static string SHOWREGBUSTR_6 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGBUSTR_6"); } }
            public static string SHOWREGEMP1_1 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGEMP1_1"); } }
            public static string SHOWREGEMP1_2 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGEMP1_2"); } }
            public static string SHOWREGEMP1_3 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGEMP1_3"); } }
            public static string SHOWREGEMP_1 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGEMP_1"); } }
            public static string SHOWREGEMP_2 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGEMP_2"); } }
            public static string SHOWREGEMP_3 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGEMP_3"); } }
            /// <summary>
            /// The SHOWREGN1 group has five texts.
            /// </summary>
            public static string SHOWREGN1_1 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGN1_1"); } }
            public static string SHOWREGN1_2 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGN1_2"); } }
            public static string SHOWREGN1_3 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGN1_3"); } }
            public static string SHOWREGN1_4 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGN1_4"); } }
            public static string SHOWREGN1_5 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGN1_5"); } }
            /// <summary>
            /// The SHOWREGN group has two texts.
            /// </summary>
            public static string SHOWREGN_1 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGN_1"); } }
            public static string SHOWREGN_2 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGN_2"); } }
            public static string SHOWREGON12_1 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGON12_1"); } }
            public static string SHOWREGON12_2 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGON12_2"); } }
            public static string SHOWREGON12_3 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGON12_3"); } }
            public static string SHOWREGPREM1_1 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGPREM1_1"); } }
            public static string SHOWREGPREM1_2 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGPREM1_2"); } }
            public static string SHOWREGPREM1_3 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGPREM1_3"); } }
            public static string SHOWREGPREMNO_1 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGPREMNO_1"); } }
            public static string SHOWREGPREMNO_2 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGPREMNO_2"); } }
            public static string SHOWREGPREMNO_3 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGPREMNO_3"); } }
            public static string SHOWREGPREM_1 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGPREM_1"); } }
            public static string SHOWREGPREM_2 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGPREM_2"); } }
            public static string SHOWREGPREM_3 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGPREM_3"); } }
            /// <summary>
            /// The SHOWREGSPILT1 group closes the list. Reading any member of it throws just like
            /// the rest.
            /// </summary>
            public static string SHOWREGSPILT1_1 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGSPILT1_1"); } }
            public static string SHOWREGSPILT1_2 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGSPILT1_2"); } }
            public static string SHOWREGSPILT1_3 { get { throw NotPartOfSource("LoadAndCheckRegistrationQueryEntity.SHOWREGSPILT1_3"); } }
        }
    }
}
