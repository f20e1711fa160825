using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3B
{
    /// <summary>Input tax credit reversed, by type.</summary>
    [Serializable]
    public class GSTR3B_GET_ItcRev
    {
        public string ty { get; set; }
        public double iamt { get; set; }
        public double camt { get; set; }
        public double samt { get; set; }
        public double csamt { get; set; }
    }
}
