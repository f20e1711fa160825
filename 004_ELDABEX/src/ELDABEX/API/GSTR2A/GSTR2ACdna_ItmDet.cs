using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR2A
{
    /// <summary>Rate and tax amounts of one line of an amended inward note.</summary>
    [Serializable]
    public class GSTR2ACdna_ItmDet
    {
        public double rt { get; set; }
        public double txval { get; set; }
        public double iamt { get; set; }
        public double camt { get; set; }
        public double samt { get; set; }
        public double csamt { get; set; }
    }
}
