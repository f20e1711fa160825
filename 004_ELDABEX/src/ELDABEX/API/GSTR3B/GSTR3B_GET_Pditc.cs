using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3B
{
    /// <summary>Tax paid through input tax credit.</summary>
    [Serializable]
    public class GSTR3B_GET_Pditc
    {
        public double liab_ldg_id { get; set; }
        public double trans_typ { get; set; }
        public double i_pdi { get; set; }
        public double i_pdc { get; set; }
        public double i_pds { get; set; }
        public double c_pdi { get; set; }
        public double c_pdc { get; set; }
        public double s_pdi { get; set; }
        public double s_pds { get; set; }
        public double cs_pdcs { get; set; }
    }
}
