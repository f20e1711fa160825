using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3
{
    /// <summary>Tax, interest and fee paid in cash.</summary>
    [Serializable]
    public class GSTR3_Pdcash2
    {
        public int ipd { get; set; }
        public int cpd { get; set; }
        public int spd { get; set; }
        public int cspd { get; set; }
        public int i_intrpd { get; set; }
        public int c_intrpd { get; set; }
        public int s_intrpd { get; set; }
        public int cs_intrpd { get; set; }
        public int c_lfeepd { get; set; }
        public int s_lfeepd { get; set; }
    }
}
