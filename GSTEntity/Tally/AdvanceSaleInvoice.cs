/*
 * Every field is text that starts as an empty string, not null; even invoiceValue is kept as
 * unparsed text.
 */
using System;

namespace GSTEntity.Tally
{
    /// <summary>The invoice header of an advance receipt.</summary>
    [Serializable]
    public class AdvanceSaleInvoice
    {
        public string invoiceNumber { get; set; } = "";
        public string issueDate { get; set; } = "";
        public string invoiceValue { get; set; } = "";
        public string invoiceType { get; set; } = "";
        public string organisationGstin { get; set; } = "";
        public string billToPlace { get; set; } = "";
    }
}
