using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>A B2C large invoice.</summary>
    [Serializable]
    public class GSTR1B2CLInv
    {
    }
}
