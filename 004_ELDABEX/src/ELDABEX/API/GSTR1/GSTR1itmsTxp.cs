using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>One rate line of an advance-adjusted entry.</summary>
    [Serializable]
    public class GSTR1itmsTxp
    {
    }
}
