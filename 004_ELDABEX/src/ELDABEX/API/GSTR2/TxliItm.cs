using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR2
{
    /// <summary>The same section as GSTR2_ATXLIItm, under the name this return's models use.</summary>
    [Serializable]
    public class TxliItm : GSTR2_ATXLIItm
    {
    }
}
