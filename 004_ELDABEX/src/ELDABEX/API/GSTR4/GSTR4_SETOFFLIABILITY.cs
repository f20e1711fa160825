using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR4
{
    /// <summary>Set-off of the liability, by tax.</summary>
    [Serializable]
    public class GSTR4_SETOFFLIABILITY
    {
    }
}
