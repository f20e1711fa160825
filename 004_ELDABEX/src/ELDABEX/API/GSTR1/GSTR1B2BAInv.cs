using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>An amended B2B invoice.</summary>
    [Serializable]
    public class GSTR1B2BAInv
    {
    }
}
