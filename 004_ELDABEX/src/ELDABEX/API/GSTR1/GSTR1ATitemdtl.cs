using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>One rate line of an advance-received entry.</summary>
    [Serializable]
    public class GSTR1ATitemdtl
    {
        public double rt { get; set; }
        public double ad_amt { get; set; }
        public double iamt { get; set; }
        public double camt { get; set; }
        public double samt { get; set; }
        public double csamt { get; set; }
    }
}
