using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3B
{
    /// <summary>Input tax credit available, by type.</summary>
    [Serializable]
    public class GSTR3B_SAVE_ItcAvl
    {
        public string ty { get; set; }
        public double iamt { get; set; }
        public double camt { get; set; }
        public double samt { get; set; }
        public double csamt { get; set; }
    }
}
