/*
 * Holds intr, tx and fee for the sgst head of a GSTR3B_GET_TxPy entry, matching GSTR3B_GET_Cgst
 * member for member.
 */
using System;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_GET_Sgst
    {
        public GSTR3B_GET_Sgst()
        {
        }

        public double intr { get; set; }
        public double tx { get; set; }
        public double fee { get; set; }
    }
}
