/*
 * Holds intr, tx and fee for the cgst head of a GSTR3B_GET_TxPy entry; unlike igst and cess it
 * also carries fee.
 */
using System;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_GET_Cgst
    {
        public GSTR3B_GET_Cgst()
        {
        }

        public double intr { get; set; }
        public double tx { get; set; }
        public double fee { get; set; }
    }
}
