using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3B
{
    /// <summary>Input tax credit reversed, by type.</summary>
    [Serializable]
    public class GSTR3B_GET_ItcRev
    {
    }
}
