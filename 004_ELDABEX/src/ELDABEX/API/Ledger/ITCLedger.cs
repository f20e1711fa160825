/*
 * Pairs itcLdgDtls and provCrdBalList objects; the constructor creates neither.
 */
namespace ELDABEX.API.Ledger
{
    public class ITCLedger
    {
       public ITCLedger()
        {

        }

        public ITCLedger_ItcLdgDtls itcLdgDtls{get;set;}
        public ITCLedger_ProvCrdBalList provCrdBalList{ get; set; }
    }
}
