using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR2A
{
    /// <summary>An inward B2B invoice.</summary>
    [Serializable]
    public class GSTR2AB2bInv
    {
    }
}
