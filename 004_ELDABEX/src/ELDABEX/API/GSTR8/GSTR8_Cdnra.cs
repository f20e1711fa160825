using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR8
{
    /// <summary>The same section as GSTR1_CDNRA, under the name this return's models use.</summary>
    [Serializable]
    public class GSTR8_Cdnra : ELDABEX.API.GSTR1.GSTR1_CDNRA
    {
    }
}
