/*
 * The purchase-register query names and statement texts live here as static members. The *_Query
 * constants are plain strings whose values equal their own names. Every statement property's
 * getter throws a NotSupportedException built by NotPartOfSource. The throw happens only when a
 * property is read, not when the class is loaded, so code can use the key constants freely, and
 * only the query that reads a text fails.
 */
using System;

namespace GSTDALC
{
    /// <summary>
    /// The purchase-register statements PurchageRegisterMaster_DALC builds its queries from. The
    /// *_Query names are the keys (result table names) the statements go under and stand as their
    /// own names; the statement texts are not part of this source: reading one throws
    /// NotSupportedException, so the query that needs it stops there.
    /// </summary>
    internal static class DAOSQL
    {
        /// <summary>
        /// Because each value equals its name, a result table found under one of these keys maps
        /// straight back to its constant. Being const, the string is copied into the calling code
        /// at compile time.
        /// </summary>
        public const string GetALLForSummaryB_ITCNO_List_Query = "GetALLForSummaryB_ITCNO_List_Query";
        public const string GetALLForSummaryB_List_Query = "GetALLForSummaryB_List_Query";
        public const string GetB2B_EligibilityITC_Query = "GetB2B_EligibilityITC_Query";
        public const string GetCFSData_List_Query = "GetCFSData_List_Query";
        public const string GetPurchageRegistryRatewises_List_Query = "GetPurchageRegistryRatewises_List_Query";
        public const string GetPurchageRegistry_List_Query = "GetPurchageRegistry_List_Query";
        public const string GetSNO_List_Query = "GetSNO_List_Query";

        /// <summary>
        /// The getter body runs on every read, so no value is cached and every read throws again.
        /// For example, a query built by concatenating GetALLForSummaryB_ITCNO_Cons stops at that
        /// read, before any SQL reaches the database.
        /// </summary>
        public static string GetALLForSummaryB_ITCNO_Cons { get { throw NotPartOfSource("GetALLForSummaryB_ITCNO_Cons"); } }
        public static string GetALLForSummaryB_List_Cons { get { throw NotPartOfSource("GetALLForSummaryB_List_Cons"); } }
        public static string GetB2B_EligibilityITC_List { get { throw NotPartOfSource("GetB2B_EligibilityITC_List"); } }
        /// <summary>
        /// The _SQL, _For_Apr and _For_Transit variants are separate properties, each throwing with
        /// its own name, so the exception message shows which variant was read.
        /// </summary>
        public static string GetB2B_EligibilityITC_List_SQL { get { throw NotPartOfSource("GetB2B_EligibilityITC_List_SQL"); } }
        public static string GetPurchageRegistryRatewises_List_Cons { get { throw NotPartOfSource("GetPurchageRegistryRatewises_List_Cons"); } }
        public static string GetPurchageRegistryRatewises_List_Cons_For_Apr { get { throw NotPartOfSource("GetPurchageRegistryRatewises_List_Cons_For_Apr"); } }
        public static string GetPurchageRegistryRatewises_List_Cons_For_Apr_SQL { get { throw NotPartOfSource("GetPurchageRegistryRatewises_List_Cons_For_Apr_SQL"); } }
        public static string GetPurchageRegistryRatewises_List_Cons_SQL { get { throw NotPartOfSource("GetPurchageRegistryRatewises_List_Cons_SQL"); } }
        public static string GetPurchageRegistry_GetCFSData_ListQuery { get { throw NotPartOfSource("GetPurchageRegistry_GetCFSData_ListQuery"); } }
        public static string GetPurchageRegistry_GetCFSData_ListQuery1 { get { throw NotPartOfSource("GetPurchageRegistry_GetCFSData_ListQuery1"); } }
        public static string GetPurchageRegistry_GetCFSData_ListQuery1_SQL { get { throw NotPartOfSource("GetPurchageRegistry_GetCFSData_ListQuery1_SQL"); } }
        public static string GetPurchageRegistry_GetCFSData_ListQuery_SQL { get { throw NotPartOfSource("GetPurchageRegistry_GetCFSData_ListQuery_SQL"); } }
        public static string GetPurchageRegistry_GetSNoData_ListQuery { get { throw NotPartOfSource("GetPurchageRegistry_GetSNoData_ListQuery"); } }
        public static string GetPurchageRegistry_GetSNoData_ListQuery1 { get { throw NotPartOfSource("GetPurchageRegistry_GetSNoData_ListQuery1"); } }
        public static string GetPurchageRegistry_GetSNoData_ListQuery_SQL { get { throw NotPartOfSource("GetPurchageRegistry_GetSNoData_ListQuery_SQL"); } }
        public static string GetPurchageRegistry_List_Cons { get { throw NotPartOfSource("GetPurchageRegistry_List_Cons"); } }
        public static string GetPurchageRegistry_List_Cons_For_Apr { get { throw NotPartOfSource("GetPurchageRegistry_List_Cons_For_Apr"); } }
        public static string GetPurchageRegistry_List_Cons_For_Apr_For_Transit { get { throw NotPartOfSource("GetPurchageRegistry_List_Cons_For_Apr_For_Transit"); } }
        public static string GetPurchageRegistry_List_Cons_For_Apr_SQL { get { throw NotPartOfSource("GetPurchageRegistry_List_Cons_For_Apr_SQL"); } }
        public static string GetPurchageRegistry_List_Cons_For_Transit { get { throw NotPartOfSource("GetPurchageRegistry_List_Cons_For_Transit"); } }
        public static string GetPurchageRegistry_List_Cons_SQL { get { throw NotPartOfSource("GetPurchageRegistry_List_Cons_SQL"); } }

        private static NotSupportedException NotPartOfSource(string name)
        {
            return new NotSupportedException("The statement text DAOSQL." + name + " is not part of this source.");
        }
    }
}
