using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>Rate and tax amounts of one line of a B2B invoice.</summary>
    [Serializable]
    public class GSTR1GSTR1ItmDet
    {
        public double rt { get; set; }
        public double txval { get; set; }
        public double iamt { get; set; }
        public double camt { get; set; }
        public double samt { get; set; }
        public double csamt { get; set; }
    }
}
