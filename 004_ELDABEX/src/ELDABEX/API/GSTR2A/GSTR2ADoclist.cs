using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR2A
{
    /// <summary>One document distributed by an input service distributor.</summary>
    [Serializable]
    public class GSTR2ADoclist
    {
        public string chksum { get; set; }
        public string isd_docty { get; set; }
        public string docnum { get; set; }
        public string docdt { get; set; }
        public string itc_elg { get; set; }
        public double iamt { get; set; }
        public double camt { get; set; }
        public double samt { get; set; }
        public double cess { get; set; }
    }
}
