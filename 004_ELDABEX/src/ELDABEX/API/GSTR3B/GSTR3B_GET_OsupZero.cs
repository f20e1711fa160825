/*
 * Holds doubles txval, iamt and csamt, unlike osup_nil_exmp and osup_nongst, which carry only
 * txval.
 */
using System;

namespace ELDABEX.API.GSTR3B 
{
    [Serializable]
    public class GSTR3B_GET_OsupZero
    {
        public GSTR3B_GET_OsupZero()
        {
        }
        public double txval { get; set; }
        public double iamt { get; set; }
        public double csamt { get; set; }

    }
}
