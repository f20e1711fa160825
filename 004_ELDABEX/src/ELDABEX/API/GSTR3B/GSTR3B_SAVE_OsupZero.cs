/*
 * Holds doubles txval, iamt and csamt, matching GSTR3B_GET_OsupZero member for member.
 */
using System;

namespace ELDABEX.API.GSTR3B 
{
    [Serializable]
    public class GSTR3B_SAVE_OsupZero
    {
        public GSTR3B_SAVE_OsupZero()
        {
        }
        public double txval { get; set; }
        public double iamt { get; set; }
        public double csamt { get; set; }

    }
}
