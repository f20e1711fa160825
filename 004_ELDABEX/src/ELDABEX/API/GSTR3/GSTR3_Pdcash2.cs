using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3
{
    /// <summary>Tax, interest and fee paid in cash.</summary>
    [Serializable]
    public class GSTR3_Pdcash2
    {
    }
}
