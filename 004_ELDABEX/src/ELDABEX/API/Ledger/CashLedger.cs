/*
 * Holds one gstin's cash ledger between fr_dt and to_dt: opening and closing balances plus a
 * transaction list.
 */
using System.Collections.Generic;

namespace ELDABEX.API.Ledger
{
    public class CashLedger
    {
        /// <summary>
        /// Stays null until tr is set.
        /// </summary>
        List<CashLedger_Tr> tr_;
       public CashLedger()
        {

        }
        public string gstin { get; set; }

        public string fr_dt { get; set; }
        public string to_dt { get; set; }
        public CashLedger_OpBal op_bal { get; set; }
        public CashLedger_ClBal cl_bal { get; set; }
        public List<CashLedger_Tr> tr { get { return tr_; } set { tr_ = value; } }

    }
}
