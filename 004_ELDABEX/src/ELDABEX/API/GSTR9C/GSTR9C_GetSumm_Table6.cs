using System.Collections.Generic;

namespace ELDABEX.API.GSTR9C
{
    /// <summary>
    /// Table 6 holds the reasons for unreconciled turnover. The list is null until it is assigned,
    /// not empty.
    /// </summary>
    public class GSTR9C_GetSumm_Table6
    {
        //"table6" : { "rsn": [ { "number": 14173318750199, "desc": "Expenses added in Audited Profit& Loss A/C but not eligible for ITC" }]

        List<GSTR9C_GetSumm_Rsn> _rsn;

        public GSTR9C_GetSumm_Table6()
        {
        }

        /// <summary>
        /// Each entry uses the first reason type; table 8 uses a separate type with the same shape.
        /// </summary>
        public List<GSTR9C_GetSumm_Rsn> rsn
        {
            get
            {
                return this._rsn;
            }
            set
            {
                this._rsn = value;
            }
        }
    }
}
