using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>A B2C small supplies line, per place of supply and rate.</summary>
    [Serializable]
    public class GSTR1B2CSInvoiceData
    {
        public string chksum { get; set; }
        public string flag { get; set; }
        public string sply_ty { get; set; }
        public string typ { get; set; }
        public string etin { get; set; }
        public string pos { get; set; }
        public double rt { get; set; }
        public double diff_percent { get; set; }
        public double txval { get; set; }
        public double iamt { get; set; }
        public double camt { get; set; }
        public double samt { get; set; }
        public double csamt { get; set; }
        public string error_msg { get; set; }
        public string error_cd { get; set; }
    }
}
