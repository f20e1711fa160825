/*
 * Opening balance holding per-head amounts in igstbal, cgstbal, sgstbal and cessbal, a tot_rng_bal
 * total, and error_msg, error_cd and desc strings. The nested objects stay null until set.
 */
namespace ELDABEX.API.Ledger
{
    public class CashLedger_OpBal
    {
      public  CashLedger_OpBal()
        {

        }

        public string error_msg { get; set; }
        public string error_cd { get; set; }
        public string desc { get; set; }

        public CashLedger_Igstbal igstbal { get; set; }
        public CashLedger_Cgstbal cgstbal { get; set; }
        public CashLedger_Sgstbal sgstbal { get; set; }
        public CashLedger_Cessbal cessbal { get; set; }
        public double tot_rng_bal { get; set; }
    }
}
