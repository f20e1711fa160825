using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3B
{
    /// <summary>Tax paid in cash for one liability.</summary>
    [Serializable]
    public class GSTR3B_GET_Pdcash
    {
        public double liab_ldg_id { get; set; }
        public double trans_typ { get; set; }
        public double ipd { get; set; }
        public double cpd { get; set; }
        public double spd { get; set; }
        public double cspd { get; set; }
        public double i_intrpd { get; set; }
        public double c_intrpd { get; set; }
        public double s_intrpd { get; set; }
        public double cs_intrpd { get; set; }
        public double c_lfeepd { get; set; }
        public double s_lfeepd { get; set; }
    }
}
