using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>An export invoice.</summary>
    [Serializable]
    public class GSTR1ExpInv
    {
    }
}
