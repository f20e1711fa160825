/*
 * Same six double fields as the other balance types; all start at 0 and nothing sums them.
 */
namespace ELDABEX.API.Ledger
{
    public class CashLedger_Igstbal2
    {
        public CashLedger_Igstbal2()
        {

        }
        public double tx { get; set; }
        public double intr { get; set; }
        public double pen { get; set; }
        public double fee { get; set; }
        public double oth { get; set; }
        public double tot  {get;set;}
     }

}
