using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR2A
{
    /// <summary>An amended inward credit/debit note.</summary>
    [Serializable]
    public class GSTR2ACdna_Nt
    {
        public string ont_num { get; set; }
        public string ont_dt { get; set; }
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
        public List<GSTR2ACdna_Itm> itms { get; set; }
    }
}
