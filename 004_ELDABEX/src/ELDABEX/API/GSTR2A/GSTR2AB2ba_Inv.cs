using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR2A
{
    /// <summary>An amended inward B2B invoice.</summary>
    [Serializable]
    public class GSTR2AB2ba_Inv
    {
    }
}
