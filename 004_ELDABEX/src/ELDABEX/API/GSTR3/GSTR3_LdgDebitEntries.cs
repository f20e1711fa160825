/*
 * Carries one ledger debit-entry result: a cash part, a GSTR3_Pditc2 credit part, and an error
 * message and code. The empty constructor leaves every member null, so callers check each before
 * use.
 */
namespace ELDABEX.API.GSTR3 
{
    public class GSTR3_LdgDebitEntries
    {
        private GSTR3_Pdcash2 _pdcash ; 
         private GSTR3_Pditc2 _hTx_DebitEntries;
         private string _error_msg;
         private string _error_cd;
        public GSTR3_LdgDebitEntries()
        {
        }

        public GSTR3_Pdcash2 pdcash
        {
            get { return _pdcash; }
            set { _pdcash = value; }
        }
        public GSTR3_Pditc2 pditc
        {
            // The pditc property is backed by the field _hTx_DebitEntries, not by a field named
            // after it.
            get { return _hTx_DebitEntries; }
            set { _hTx_DebitEntries = value; }
        }
        public string error_msg
        {
            get { return _error_msg; }
            set { _error_msg = value; }
        }
        public string error_cd
        {
            get { return _error_cd; }
            set { _error_cd = value; }
        }
    }
}
