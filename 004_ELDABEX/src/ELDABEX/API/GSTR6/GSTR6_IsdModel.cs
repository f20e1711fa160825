using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR6
{
    /// <summary>The same section as InputServiceDistributor, under the name this return's models use.</summary>
    [Serializable]
    public class GSTR6_Isd : InputServiceDistributor
    {
    }
}
