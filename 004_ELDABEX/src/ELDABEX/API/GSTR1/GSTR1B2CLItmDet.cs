using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>Rate and tax amounts of one line of a B2C large invoice.</summary>
    [Serializable]
    public class GSTR1B2CLItmDet
    {
    }
}
