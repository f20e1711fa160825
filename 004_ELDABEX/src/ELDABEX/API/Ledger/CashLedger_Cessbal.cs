/*
 * Carries one set of double amounts (tx, intr, pen, fee, oth and tot); tot is stored as given,
 * never computed.
 */
namespace ELDABEX.API.Ledger
{
  public  class CashLedger_Cessbal
    {

        public CashLedger_Cessbal()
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
