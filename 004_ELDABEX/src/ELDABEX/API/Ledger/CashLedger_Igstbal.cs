/*
 * Plain container of six doubles, tx through tot, with no calculation linking tot to the others.
 */
namespace ELDABEX.API.Ledger
{
    public class CashLedger_Igstbal
    {
        public CashLedger_Igstbal()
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
