using System;
using System.Collections.Generic;

namespace GSTEntity.Tally
{
    /// <summary>One advance receipt: the invoice it belongs to and its tax lines.</summary>
    [Serializable]
    public class AdvanceSaleRegister
    {
        public AdvanceSaleInvoice ownerInvoice { get; set; }
        public List<AdvanceSaleItemDetail> dividentItemDetail { get; set; }

        public AdvanceSaleRegister()
        {
            ownerInvoice = new AdvanceSaleInvoice();
            dividentItemDetail = new List<AdvanceSaleItemDetail>();
        }
    }
}
