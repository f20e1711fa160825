/*
 * Six stored double amounts (tx, intr, pen, fee, oth, tot); tot is not derived from the other
 * five.
 */
namespace ELDABEX.API.Ledger
{
    public class CashLedger_Cgstbal
    {
        public CashLedger_Cgstbal()
        {

        }
        public double tx { get; set; }
        public double intr { get; set; }
        public double pen { get; set; }
        public double fee { get; set; }
        public double oth { get; set; }
        public  double tot { get; set; }
    }

}
