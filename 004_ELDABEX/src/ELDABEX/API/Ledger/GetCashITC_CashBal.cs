using System;
using System.Collections.Generic;

namespace ELDABEX.API.Ledger
{
    /// <summary>Cash ledger balance, by tax.</summary>
    [Serializable]
    public class GetCashITC_CashBal
    {
        public double igst_tot_bal { get; set; }
        public double cgst_tot_bal { get; set; }
        public double sgst_tot_bal { get; set; }
        public double cess_tot_bal { get; set; }
        public GetCashITC_Igst igst { get; set; }
        public GetCashITC_Cgst cgst { get; set; }
        public GetCashITC_Sgst sgst { get; set; }
    }
}
