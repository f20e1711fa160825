/*
 * Holds a gstin, ret_period and ret_type with an op_liab list kept in op_liab_, which is null
 * until op_liab is set.
 */
using System.Collections.Generic;

namespace ELDABEX.API.Ledger
{
    public class GetRetLiab_Balance
    {
        List<GetRetLiab_OpLiab> op_liab_;
        public GetRetLiab_Balance()
        {

        }
        public string gstin { get; set; }
        public string ret_period { get; set; }
        public string ret_type { get; set; }
        public List<GetRetLiab_OpLiab> op_liab { get { return op_liab_; } set { op_liab_ = value; } }

    }
}
