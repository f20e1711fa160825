using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR8
{
    /// <summary>A credit/debit note to an unregistered person.</summary>
    [Serializable]
    public class UnregisteredNote
    {
        public string chksum { get; set; }
        public string flag { get; set; }
        public string typ { get; set; }
        public string ntty { get; set; }
        public string nt_num { get; set; }
        public string nt_dt { get; set; }
        public double val { get; set; }
        public string pos { get; set; }
        public List<GSTR8_Itm> itms { get; set; }
    }
}
