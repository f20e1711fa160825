using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR2
{
    /// <summary>Summary of one section of the inward return.</summary>
    [Serializable]
    public class GSTR2SecSum
    {
    }
}
