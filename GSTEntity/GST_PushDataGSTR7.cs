/*
 * Holds one GSTR7 push row as auto-properties with no logic. Only aggregateTurnOverAmount and
 * tranferDepositeAmount are decimal, and both read 0 until set. Every other member, including
 * totalAmountCrRefund and tdsFactor, is a string that stays null until assigned.
 */
using System;

namespace GSTEntity
{
    /// <summary>A row of the table of this name; its columns are the members the business and data layers read and set.</summary>
    [Serializable]
    public class GST_PushDataGSTR7 : EntityPChild
    {
        public string Date_ { get; set; }
        public string Type { get; set; }
        public decimal aggregateTurnOverAmount { get; set; }
        public string allTANRemarks { get; set; }
        public string cUSTOMER_TYPE { get; set; }
        public string cinLlpin { get; set; }
        public string dedDetailReconStatus { get; set; }
        public string dtOfCurrentStatus { get; set; }
        /// <summary>
        /// finYear and fyr are separate strings, so setting one leaves the other null.
        /// </summary>
        public string finYear { get; set; }
        public string fyr { get; set; }
        public string gCode { get; set; }
        public string gSTRegStatus { get; set; }
        public string legalStatus { get; set; }
        public string metaDetailsErrorCode { get; set; }
        public string metaDetailsReconStatus { get; set; }
        public string monTaxPer { get; set; }
        public string panStatus { get; set; }
        public string reasonNoTANRemarks { get; set; }
        public string reasonsRegCancel { get; set; }
        public string recoMatchId { get; set; }
        public string refId { get; set; }
        public string refIdRevised { get; set; }
        public string sourceOfPan { get; set; }
        public string tANStatus { get; set; }
        public string taxPeriodFormsReturn { get; set; }
        public string tdsFactor { get; set; }
        /// <summary>
        /// totalAmountCrRefund and tdsFactor are text, unlike the two decimal amounts, so they need
        /// parsing before use in any sum and may be null or non-numeric.
        /// </summary>
        public string totalAmountCrRefund { get; set; }
        public decimal tranferDepositeAmount { get; set; }
        public string typeOfDeduction { get; set; }
        public string vendorCode { get; set; }
    }
}
