using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>An amended B2C large invoice.</summary>
    [Serializable]
    public class GSTR1_Inv
    {
    }
}
