using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR2A
{
    /// <summary>An inward B2B invoice.</summary>
    [Serializable]
    public class GSTR2AB2bInv
    {
        public string chksum { get; set; }
        public string flag { get; set; }
        public string updby { get; set; }
        public string cflag { get; set; }
        public string inum { get; set; }
        public string idt { get; set; }
        public double val { get; set; }
        public string pos { get; set; }
        public string rchrg { get; set; }
        public string etin { get; set; }
        public string inv_typ { get; set; }
        public double diff_percent { get; set; }
        public List<GSTR2AB2bItm> itms { get; set; }
    }
}
