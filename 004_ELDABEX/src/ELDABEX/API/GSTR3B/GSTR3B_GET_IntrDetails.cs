using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3B
{
    /// <summary>Interest amounts.</summary>
    [Serializable]
    public class GSTR3B_GET_IntrDetails
    {
    }
}
