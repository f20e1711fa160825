/*
 * Holds one note line, with text fields starting empty.
 */
using System;

namespace GSTEntity.Tally
{
    /// <summary>One line of a debit or credit note.</summary>
    [Serializable]
    public class DebitCreditNoteItemDetail
    {
        public string ItemName { get; set; } = "";
        public string Description { get; set; } = "";
        public string HSNNo { get; set; } = "";
        public string UQC { get; set; } = "";
        public decimal Quantity { get; set; }
        public string Flag { get; set; } = "";
        public string GSTCategory { get; set; } = "";
        public string ReverseCharge { get; set; } = "";
        public string SupplyType { get; set; } = "";
        /// <summary>
        /// TaxRate and TaxAmount share the GSTValues type but are two separate objects, one for the
        /// rates and one for the amounts, each created per line so neither starts null.
        /// </summary>
        public GSTValues TaxRate { get; set; } = new GSTValues();
        public GSTValues TaxAmount { get; set; } = new GSTValues();
    }
}
