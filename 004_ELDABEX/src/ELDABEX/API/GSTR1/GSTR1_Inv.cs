using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>An amended B2C large invoice.</summary>
    [Serializable]
    public class GSTR1_Inv
    {
        public string oinum { get; set; }
        public string oidt { get; set; }
        public string chksum { get; set; }
        public string flag { get; set; }
        public string inum { get; set; }
        public string idt { get; set; }
        public double val { get; set; }
        public string etin { get; set; }
        public double diff_percent { get; set; }
        public List<GSTR1_Itm> itms { get; set; }
    }
}
