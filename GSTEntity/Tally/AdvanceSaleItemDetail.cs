/*
 * Holds one tax line of an advance receipt: its numbers are decimals starting at zero and its two
 * text fields start empty.
 */
using System;

namespace GSTEntity.Tally
{
    /// <summary>One tax line of an advance receipt.</summary>
    [Serializable]
    public class AdvanceSaleItemDetail
    {
        public int recordNo { get; set; }
        public string advanceReciptNumber { get; set; } = "";
        public string hsnCode { get; set; } = "";
        /// <summary>
        /// Each tax comes as a pair of a percentage and the amount payable, and cess has the same
        /// form.
        /// </summary>
        public decimal advanceSaleAmount { get; set; }
        public decimal igstRatePercentage { get; set; }
        public decimal igstRateamountPayable { get; set; }
        public decimal cgstRatePercentage { get; set; }
        public decimal cgstRateamountPayable { get; set; }
        public decimal sgstRatePercentage { get; set; }
        public decimal sgstRateamountPayable { get; set; }
        public decimal cessPercentage { get; set; }
        public decimal cesspayable { get; set; }
    }
}
