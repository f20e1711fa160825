using System;
using System.Collections.Generic;

namespace ELDABEX.API.Ledger
{
    /// <summary>Input tax credit ledger balance, by tax.</summary>
    [Serializable]
    public class GetCashITC_ItcBal
    {
        public double igst_bal { get; set; }
        public double cgst_bal { get; set; }
        public double sgst_bal { get; set; }
        public double cess_bal { get; set; }
    }
}
