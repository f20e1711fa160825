/*
 * Holds two doubles, intr and tx, for the cess head of a GSTR3B_GET_TxPy entry; both start at 0.
 */
using System;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_GET_Cess
    {
        public GSTR3B_GET_Cess()
        {
        }

        public double intr { get; set; }
        public double tx { get; set; }
    }
}
