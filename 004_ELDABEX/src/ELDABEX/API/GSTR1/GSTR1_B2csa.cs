using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>An amended B2C small supplies entry.</summary>
    [Serializable]
    public class GSTR1_B2csa
    {
    }
}
