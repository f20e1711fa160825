using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3B
{
    /// <summary>Net input tax credit available.</summary>
    [Serializable]
    public class GSTR3B_SAVE_ItcNet
    {
    }
}
