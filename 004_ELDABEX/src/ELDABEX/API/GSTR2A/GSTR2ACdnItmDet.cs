using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR2A
{
    /// <summary>Rate and tax amounts of one line of an inward note.</summary>
    [Serializable]
    public class GSTR2ACdnItmDet
    {
    }
}
