using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR2
{
    /// <summary>One invoice on which tax was deducted at source.</summary>
    [Serializable]
    public class GSTR2_TdsCreditTdsInvoice
    {
        public string chksum { get; set; }
        public string flag { get; set; }
        public string inum { get; set; }
        public string idt { get; set; }
        public double val { get; set; }
        public double txval { get; set; }
        public double iamt { get; set; }
        public double camt { get; set; }
        public double samt { get; set; }
        public double csamt { get; set; }
    }
}
