/*
 * Supplies pieces the input-distribution code calls. There are two enums whose values come from
 * GSTUtility enums, a static class of statement and column names, two message keys, and a runner
 * that hands a dictionary of queries to DalcQueryRunner.Select. Every getter in dbNames throws
 * NotSupportedException with one shared message on each read, so a caller that reads one stops
 * there before any query runs. The enums, the message keys and the runner hold no state and no
 * database connection.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace GSTDALC
{
    /// <summary>
    /// What GST_InputDistribution_DALC calls on itself and on helpers no file of this part holds, joined to BaseDALC (DalcQueryRunner) and to the error object's log (DalcLog).
    /// </summary>
    public partial class GST_InputDistribution_DALC
    {
        /// <summary>
        /// The members take their numbers from GSTUtility.DatabaseType. Code that casts an int to
        /// ApplicationLevel, or compares against it, is therefore working with DatabaseType's
        /// values, and renumbering DatabaseType shifts these members too.
        /// </summary>
        private enum ApplicationLevel
        {
            /// <summary>
            /// Head shares the numeric value of DatabaseType.MySql, so
            /// (ApplicationLevel)(int)DatabaseType.MySql yields Head.
            /// </summary>
            Head = (int)GSTUtility.DatabaseType.MySql,
            /// <summary>
            /// Branch shares the numeric value of DatabaseType.MsSql. If that enum gave MySql and
            /// MsSql the same number, Head and Branch would be two names for one value.
            /// </summary>
            Branch = (int)GSTUtility.DatabaseType.MsSql
        }

        /// <summary>
        /// As with ApplicationLevel, these values are copied from GSTUtility.PartyMasterLavel, so a
        /// cast through int keeps the pairing.
        /// </summary>
        private enum PartyLevelType
        {
            /// <summary>
            /// A PartyMasterLavel.Company value cast through int to PartyLevelType reads as
            /// Division.
            /// </summary>
            Division = (int)GSTUtility.PartyMasterLavel.Company,
            /// <summary>
            /// A PartyMasterLavel.CompanyUnit value cast the same way reads as Location.
            /// </summary>
            Location = (int)GSTUtility.PartyMasterLavel.CompanyUnit
        }

        /// <summary>The encoded table is not part of this source; this loader exists only so that its callers compile.</summary>
        private static class dbNames
        {
            /// <summary>
            /// Every property from here to the end of dbNames is a static getter with no backing
            /// field. Each read throws NotSupportedException and none returns a string. Nothing is
            /// cached, so a second read throws again.
            /// </summary>
            public static string ArchivePremiseid { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string AssesseePartyType { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string AssesseeSelect { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string BuyerDivisionID { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string BuyerPremiseID { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string BuyerSelect { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string ByMonthTable { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string COUNTEREFFECTFLAG { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string ChargeHead { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string CounterCreditTable { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string CounterIsEligibleFilter { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string CreditNoteEligibleFilter { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string CreditNoteIneligibleFilter { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DebitNoteEligibleFilter { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DebitNoteIneligibleFilter { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DistBuyerDivisionID { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DistByMonthTable { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DistDistrictBranch { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DistDistrictHead { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DistDistrictID { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DistDivisionID { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DistFyear { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DistMonthId { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DistPartyid { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DistPremiseid { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DistributionTable { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DistrictBranch { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DistrictHead { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DistrictID { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DivisionBranch { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DivisionHead { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DivisionID { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DocTypeFilter { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DrDistrictID { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DrFromMonthId { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string DrIsEligibleFilter { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string EligibilityCreditFlag { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string EligibilityCreditID { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string EligibilityDebitID { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string EligibilityIndicator { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string EligibleCountTable { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string EligibleFromMonthId { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string EligibleFyear { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string EligibleMonthId { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string EligiblePremise_id { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string EligiblePremiseid { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string EligibleTable { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string EligibleToMonthId { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string FormStatusTable { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string FromMonthId { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string Fyear { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string FyearFilter { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string ISDCREDITINDI { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string InvoiceEligibleFilter { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string InvoiceIneligibleFilter { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string InvoiceSummaryTable { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string IsActive { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string IsEligibleFilter { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string IsEligibleFilterAll { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            /// <summary>
            /// The list, table and filter names behave the same way as the others: reading any of
            /// them throws instead of giving text to put in a query.
            /// </summary>
            public static string ListTable { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string MonthId { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string MonthIdFilter { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string MonthlyPremise_id { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string ObjectionCreditTable { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string ObjectionTable { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string Partyid { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string PartyidFilter { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string PendingDocType { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string PendingDocTypeFilter { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string PendingFyear { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string PendingIsActive { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string PendingMonthId { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string PendingPremiseid { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string PendingTable { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string PremiseID { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string Premise_id { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string Premiseid { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string PremiseidFilter { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            /// <summary>
            /// The Proc_ and proc_ entries follow the same rule, so reading one throws before any
            /// procedure name reaches the query dictionary.
            /// </summary>
            public static string Proc_CounterCredit { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string Proc_Dist_ByMonth { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string Proc_Dist_ByMonth_Buyer { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string Proc_Dist_Penid_Event { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string Proc_Distribution_By_monthlyData { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string Proc_Dr_Distribution_By_monthlyData { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string Proc_Dr_List_division_head { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string Proc_GET_cnt_monthly_as_per_formstatus { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string Proc_Invoice_ByMonth { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string Proc_Objection_By_Monthlydata { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string Proc_Summary_CounterCredit { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string ReturnType { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string SubDivisionID { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string SubDivisionPartyID { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string SummaryFyear { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string SummaryIsEligibleFilter { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string SummaryMonthId { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string SummaryPremiseid { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string SummaryTable { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string ToMonthId { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string gst_dr_list { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string gst_dr_list_range { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string proc_archive_invoicesummary_by_yearmonth_June { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string proc_debit_count_for_chkfinalization { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string proc_eligible_in_credit_count_for_chkfinalization { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string proc_eligible_in_debit_count_for_chkfinalization { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string proc_get_cnt_objection_credit_for_chkfinalization { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string proc_get_debit_distribution_list_division { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string proc_invoicesummary_by_eligibility { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string proc_invoicesummary_by_eligibility_ineligible { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string proc_invoicesummary_eligible { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string proc_invoicesummary_ineligible { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string proc_notesummary_by_eligibility { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string proc_notesummary_by_eligibility_ineligible { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
            public static string proc_objection_summary_for_eligible_ineligible { get { throw new NotSupportedException("The input-distribution SQL text is not part of this source."); } }
        }

        /// <summary>
        /// Both constants hold their own names as values, so text built from them carries the key
        /// itself; for example, EXCEPTION_OCCURRED yields "EXCEPTION_OCCURRED".
        /// </summary>
        private static class Resource_Class
        {
            public const string EXCEPTION_OCCURRED = "EXCEPTION_OCCURRED";
            /// <summary>
            /// As with the other key, the value matches the name, so comparing against the literal
            /// text gives the same result as comparing against the constant.
            /// </summary>
            public const string EXECUTED_SUCCESSFULLY = "EXECUTED_SUCCESSFULLY";
        }

        /// <summary>
        /// This class is static and stateless: the DALC to run against is passed in as dalc rather
        /// than taken from this.
        /// </summary>
        private static class DataSetQuery
        {
            /// <summary>
            /// T must derive from WebtelException and have a parameterless constructor. The error
            /// object goes by ref, so whatever DalcQueryRunner.Select leaves in it reaches the
            /// caller, and the DataSet returned is Select's result as it is.
            /// </summary>
            public static DataSet Execute_Dataset<T>(BaseDALC dalc, IDictionary queries, ref T error) where T : WebtelException.WebtelException, new() { return DalcQueryRunner.Select(dalc, queries, ref error); }
        }
    }
}
