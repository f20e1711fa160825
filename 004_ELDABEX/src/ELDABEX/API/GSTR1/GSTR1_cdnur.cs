using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>A credit/debit note to an unregistered person.</summary>
    [Serializable]
    public class GSTR1_cdnur
    {
        public string typ { get; set; }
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
        public List<GSTR1_cdnur_Itm> itms { get; set; }
        public string error_msg { get; set; }
        public string error_cd { get; set; }
    }
}
