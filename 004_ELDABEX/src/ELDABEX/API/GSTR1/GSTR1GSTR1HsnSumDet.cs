/*
 * Holds one element of GSTR1Hsnsum.data: seven double values, one int and three strings, all
 * auto-properties that stay 0 or null until set; [Serializable] only matters to formatters that
 * require it.
 */
using System;


namespace ELDABEX.API.GSTR1
{
    [Serializable]
    public class GSTR1GSTR1HsnSumDet
    {
        public GSTR1GSTR1HsnSumDet()
        {
        }
        public double val { get; set; }
        public double samt { get; set; }
        public double csamt { get; set; }
        public string uqc { get; set; }
        public int num { get; set; }
        public double qty { get; set; }
        public double txval { get; set; }
        public double camt { get; set; }
        public string hsn_sc { get; set; }
        public double iamt { get; set; }
        public string desc { get; set; }
    }
}
