/*
 * Holds a gstin and ret_period with a tr transaction list kept in tr_ and a cl_bal closing
 * balance, none set by the constructor.
 */
using System.Collections.Generic;


namespace ELDABEX.API.Ledger
{
    public class LiabilityLedger
    {
        List<LiabilityLedger_Tr> tr_;

        public LiabilityLedger()
        {

        }
        public string gstin { get; set; }
        public string ret_period { get; set; }
        public List<LiabilityLedger_Tr> tr { get { return tr_; } set { tr_ = value; } }
        public LiabilityLedger_ClBal cl_bal { get; set; }
    }

}
