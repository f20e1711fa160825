using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>A B2B invoice.</summary>
    [Serializable]
    public class GSTR1GSTR1B2BInv
    {
    }
}
