using System.Collections.Generic;

namespace ELDABEX.API.GSTR9C
{
    /// <summary>
    /// Table 8 holds the reasons for unreconciled tax. The list is null until it is set.
    /// </summary>
    public class GSTR9C_GetSumm_Table8
    {
        //"table8" : { "rsn": [ { "number": 14173318750199, "desc": "Expenses added in Audited Profit& Loss A/C but not eligible for ITC" }]

        List<GSTR9C_GetSumm_Rsn2> _rsn;

        public GSTR9C_GetSumm_Table8()
        {
        }

        public List<GSTR9C_GetSumm_Rsn2> rsn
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
