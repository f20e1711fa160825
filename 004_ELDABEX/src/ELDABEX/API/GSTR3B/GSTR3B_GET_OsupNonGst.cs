/*
 * Holds one double, txval, the same shape as GSTR3B_GET_OsupNilExmp, used for osup_nongst.
 */
using System;

namespace ELDABEX.API.GSTR3B 
{
    [Serializable]
    public class GSTR3B_GET_OsupNongst 
    {
        public GSTR3B_GET_OsupNongst()
        {
        }
        public double txval { get; set; }
    }
}
