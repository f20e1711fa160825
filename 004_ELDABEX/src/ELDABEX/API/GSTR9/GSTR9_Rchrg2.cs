using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR9
{
    /// <summary>The same section as GSTR9_RECORDS_Rchrg2, under the name this return's models use.</summary>
    [Serializable]
    public class GSTR9_Rchrg2 : GSTR9_RECORDS_Rchrg2
    {
    }
}
