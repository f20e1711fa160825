using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3B
{
    /// <summary>Ineligible input tax credit, by type.</summary>
    [Serializable]
    public class GSTR3B_SAVE_ItcInelg
    {
    }
}
