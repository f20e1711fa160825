using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>An export invoice.</summary>
    [Serializable]
    public class GSTR1ExpInv
    {
        public string inum { get; set; }
        public string idt { get; set; }
        public double val { get; set; }
        public string sbpcode { get; set; }
        public string sbnum { get; set; }
        public string sbdt { get; set; }
        public string chksum { get; set; }
        public string flag { get; set; }
        public List<GSTR1items> itms { get; set; }
    }
}
