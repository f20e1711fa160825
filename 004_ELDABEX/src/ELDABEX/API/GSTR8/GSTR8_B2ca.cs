using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR8
{
    /// <summary>The same section as GSTR8_B2c, under the name this return's models use.</summary>
    [Serializable]
    public class GSTR8_B2ca : GSTR8_B2c
    {
    }
}
