using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>A B2C large invoice.</summary>
    [Serializable]
    public class GSTR1B2CLInv
    {
        public string chksum { get; set; }
        public string flag { get; set; }
        public string inum { get; set; }
        public string idt { get; set; }
        public double val { get; set; }
        public string etin { get; set; }
        public double diff_percent { get; set; }
        public List<GSTR1B2CLitem> itms { get; set; }
    }
}
