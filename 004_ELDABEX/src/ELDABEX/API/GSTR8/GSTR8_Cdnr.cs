using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR8
{
    /// <summary>The same section as GSTR1_Cdnr, under the name this return's models use.</summary>
    [Serializable]
    public class GSTR8_Cdnr : ELDABEX.API.GSTR1.GSTR1_Cdnr
    {
    }
}
