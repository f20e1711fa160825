using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR2A
{
    /// <summary>An inward credit/debit note.</summary>
    [Serializable]
    public class GSTR2ACdnNt
    {
        public string chksum { get; set; }
        public string flag { get; set; }
        public string updby { get; set; }
        public string cflag { get; set; }
        public string ntty { get; set; }
        public string nt_num { get; set; }
        public string nt_dt { get; set; }
        public double val { get; set; }
        public string pos { get; set; }
        public string rchrg { get; set; }
        public string inv_typ { get; set; }
        public double diff_percent { get; set; }
        public string inum { get; set; }
        public string idt { get; set; }
        public List<GSTR2ACdnItm> itms { get; set; }
    }
}
