/*
 * Holds tx, intr, pen, fee, oth and tot as plain doubles, each defaulting to 0 until set.
 */
namespace ELDABEX.API.Ledger
{
    public class CashLedger_Cgstbal2
    {
        public CashLedger_Cgstbal2()
        {

        }

        public double tx { get; set; }
        public double intr { get; set; }
        public double pen { get; set; }
        public double fee { get; set; }
        public double oth { get; set; }
        public double tot { get; set; }
    }
}
