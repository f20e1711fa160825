using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR2A
{
    /// <summary>Rate and tax amounts of one line of an amended inward B2B invoice.</summary>
    [Serializable]
    public class GSTR2AB2ba_ItmDet
    {
    }
}
