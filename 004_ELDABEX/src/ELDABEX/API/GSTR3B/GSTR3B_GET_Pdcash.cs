using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3B
{
    /// <summary>Tax paid in cash for one liability.</summary>
    [Serializable]
    public class GSTR3B_GET_Pdcash
    {
    }
}
