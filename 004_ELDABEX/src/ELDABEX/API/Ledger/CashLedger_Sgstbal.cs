/*
 * Keeps six double amounts, tx, intr, pen, fee, oth and tot, with tot stored rather than computed.
 */
namespace ELDABEX.API.Ledger
{
    public class CashLedger_Sgstbal
    {
        public CashLedger_Sgstbal()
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
