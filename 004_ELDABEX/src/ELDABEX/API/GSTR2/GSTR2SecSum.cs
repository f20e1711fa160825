using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR2
{
    /// <summary>Summary of one section of the inward return.</summary>
    [Serializable]
    public class GSTR2SecSum
    {
        public string sec_nm { get; set; }
        public string chksum { get; set; }
        public int ttl_rec { get; set; }
        public double ttl_val { get; set; }
        public double ttl_igst { get; set; }
        public double ttl_cgst { get; set; }
        public double ttl_sgst { get; set; }
        public double ttl_cess { get; set; }
        public double ttl_tax { get; set; }
    }
}
