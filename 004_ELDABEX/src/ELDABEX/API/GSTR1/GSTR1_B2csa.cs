using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>An amended B2C small supplies entry.</summary>
    [Serializable]
    public class GSTR1_B2csa
    {
        public string chksum { get; set; }
        public string flag { get; set; }
        public string omon { get; set; }
        public string sply_ty { get; set; }
        public string typ { get; set; }
        public string etin { get; set; }
        public string pos { get; set; }
        public double diff_percent { get; set; }
        public List<GSTR1items> itms { get; set; }
        public string error_msg { get; set; }
        public string error_cd { get; set; }
    }
}
