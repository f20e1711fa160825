/*
 * Holds two doubles, intr and tx, for the igst head of a GSTR3B_GET_TxPy entry; it has no fee.
 */
using System;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_GET_Igst
    {
        public GSTR3B_GET_Igst()
        {
        }

        public double intr { get; set; }
        public double tx { get; set; }
    }
}
