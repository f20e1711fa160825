/*
 * Describes one payment entry. trans_typ and liab_ldg_id are doubles and trans_desc is text. Four
 * head objects, sgst, cgst, cess and igst, hold the amounts, and only sgst and cgst carry a fee.
 */
using System;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_GET_TxPy
    {
        public GSTR3B_GET_TxPy()
        {
        }

        public double trans_typ { get; set; }
        public string trans_desc { get; set; }
        public double liab_ldg_id { get; set; }

        public GSTR3B_GET_Sgst sgst { get; set; }
        public GSTR3B_GET_Cgst cgst { get; set; }
        public GSTR3B_GET_Cess cess { get; set; }
        public GSTR3B_GET_Igst igst { get; set; }

    }
}
