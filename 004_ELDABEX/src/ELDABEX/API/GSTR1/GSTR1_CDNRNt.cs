using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>A credit/debit note to a registered person.</summary>
    [Serializable]
    public class GSTR1_CDNRNt
    {
    }
}
