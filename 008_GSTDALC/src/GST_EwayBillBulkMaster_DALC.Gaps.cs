/*
 * Gives GST_EwayBillBulkMaster_DALC the names its query-building code reads: key and flag
 * constants, query properties grouped by table or procedure, an empty parameter dictionary, an
 * error formatter and a database helper. Every QueryStore property throws NotSupportedException
 * the moment it is read, so a method that reads one fails before it reaches the database. Reads
 * and writes go through DbHelper to DalcQueryRunner with the caller's BaseDALC and error object.
 * Error text comes back from this instance's WebtelError. No static member holds mutable state.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_EwayBillBulkMaster_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_EwayBillBulkMaster_DALC
    {
        /// <summary>
        /// Holds the dictionary key a query is stored under; its value is its own name, so a lookup
        /// keyed by this constant matches only that same literal.
        /// </summary>
        private static class QueryFormat
        {
            public const string QUERY_KEY = "QUERY_KEY";
        }

        /// <summary>The encoded table is not part of this source; this loader exists only so that its callers compile.</summary>
        private static class QueryStore
        {
            /// <summary>
            /// Each nested class groups properties by the table or procedure its name gives; none
            /// has a setter or backing field, so every read runs the throwing getter.
            /// </summary>
            public static class GSP_EWayBillEntity
            {
                public static string GetCurrentEWayBillsParameterizedQry { get { throw Hidden(); } }
            }

            public static class GST_EWayBillDetails
            {
                public static string DeleteewaybillProductLinkQry { get { throw Hidden(); } }
            }

            public static class GST_EWayBillMaster
            {
                public static string DeleteEwaybillmasterQry { get { throw Hidden(); } }
                public static string UpdateByEWayBillDate { get { throw Hidden(); } }
                public static string UpdateByEWayBillNo { get { throw Hidden(); } }
                public static string UpdateByEWayBillNoAndDateKey { get { throw Hidden(); } }
                public static string UpdateByEWayBillNoAndDateQry { get { throw Hidden(); } }
            }

            public static class GST_EWayBill_User_Name
            {
                public static string UpdateByAssessee { get { throw Hidden(); } }
                public static string UpdateByEWayBillId { get { throw Hidden(); } }
                public static string UpdateByEWayBillUsername { get { throw Hidden(); } }
                public static string UpdateByEWayBillUserpassword { get { throw Hidden(); } }
                public static string UpdateByEwayUsernamePassword { get { throw Hidden(); } }
            }

            public static class GST_EwayBillBulkMasterTrns
            {
                public static string GEtEWayBillUseridandpassword { get { throw Hidden(); } }
                public static string GST_EwayBillDetailsWithValueTrns { get { throw Hidden(); } }
                public static string GST_EwayBillMasterMaster { get { throw Hidden(); } }
                public static string GetBusinessPlaceByIdQry { get { throw Hidden(); } }
                public static string GetDataToGenerateCelkQry { get { throw Hidden(); } }
                public static string GetDataToGenerateInvoicesAsq { get { throw Hidden(); } }
                public static string GetDataToGenerateQry { get { throw Hidden(); } }
                public static string GetEWayBillData { get { throw Hidden(); } }
                public static string GetEWayBillDataQry { get { throw Hidden(); } }
                public static string GetEWayBillData_PartyMaster { get { throw Hidden(); } }
                public static string GetEWayBillData_PartyMaster_Billing { get { throw Hidden(); } }
                public static string GetEWayBillData_PartyMaster_Shipping { get { throw Hidden(); } }
                public static string GetGenerateCombinedEwayOnlineQry { get { throw Hidden(); } }
                public static string GetInvNo_EWayBillMaster { get { throw Hidden(); } }
                public static string GetTransporterNameAndIDQry { get { throw Hidden(); } }
                public static string GetTransporterVehicleNoQry { get { throw Hidden(); } }
                public static string GeteWayBillConsignmentCombinedQry { get { throw Hidden(); } }
                public static string GeteWayBillConsignmentGenerateQry { get { throw Hidden(); } }
                public static string GeteWayBillConsignmentManualQry { get { throw Hidden(); } }
            }

            public static class SP_Equ_reconsilation
            {
                public static string Getgst_ewaybillconsdetail { get { throw Hidden(); } }
                public static string Getgst_ewaybillconsmaster { get { throw Hidden(); } }
            }

            public static class SP_rptGetEwayApiDetails
            {
                public static string GetEWayApiDetails { get { throw Hidden(); } }
            }

            /// <summary>
            /// Returns the exception instead of throwing it, so each getter can write throw
            /// Hidden() and still compile as a string property without a return statement.
            /// </summary>
            internal static Exception Hidden()
            {
                return new NotSupportedException("The e-way bill query store is not part of this source.");
            }
        }

        /// <summary>
        /// Flag names used as keys or compared as text; like QueryFormat, each value is identical
        /// to its constant's name.
        /// </summary>
        private static class GSTConstants
        {
            public const string CONST_ASSESSEE_RETURN_DET = "CONST_ASSESSEE_RETURN_DET";
            public const string CONST_STATUS_ACTIVE = "CONST_STATUS_ACTIVE";
            public const string CAPS_STRING_TO_GENERATE_COMBINED_EWAY_ONLINE = "CAPS_STRING_TO_GENERATE_COMBINED_EWAY_ONLINE";
        }

        private static class General
        {
            /// <summary>
            /// Returns a new empty dictionary on each call, so a caller filling it never sees
            /// another caller's entries.
            /// </summary>
            public static Dictionary<string, string> GetDictionaryParameters() { return new Dictionary<string, string>(); }
        }

        /// <summary>
        /// The text comes from DalcLog.Format alone; this method adds nothing to it.
        /// </summary>
        private static string CompileErrorLog(Exception ex)
        {
            return DalcLog.Format(ex);
        }

        /// <summary>
        /// Creates a fresh DbHelper on every read, bound to this instance; the helper keeps nothing
        /// but that reference, so two reads behave alike.
        /// </summary>
        private DbHelper dbHelper { get { return new DbHelper(this); } }

        private sealed class DbHelper
        {
            private readonly GST_EwayBillBulkMaster_DALC dalc;
            public DbHelper(GST_EwayBillBulkMaster_DALC dalc) { this.dalc = dalc; }

            /// <summary>
            /// Runs the queries through DalcQueryRunner.Select for the owner passed in, not the
            /// bound instance; the error goes on by ref, so whatever the runner sets there reaches
            /// the caller.
            /// </summary>
            public DataSet GetFilledDataSet<T>(BaseDALC owner, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Select(owner, queries, ref error);
            }

            /// <summary>
            /// Runs one statement through DalcQueryRunner.Execute and returns its bool, with the
            /// error handed on by ref as in GetFilledDataSet.
            /// </summary>
            public bool ExecuteNonQuery<T>(BaseDALC owner, string statement, ref T error) where T : WebtelException.WebtelException, new()
            {
                return DalcQueryRunner.Execute(owner, statement, ref error);
            }

            /// <summary>The last error text of this DALC's error object.</summary>
            public string GetErrorDescription()
            {
                // Yields an empty string when no error object is set, so callers can concatenate
                // or compare the result without a null check.
                return dalc.WebtelError == null ? string.Empty : dalc.WebtelError.getExceptionMessage();
            }
        }
    }
}
