using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>Rate and tax amounts of one line of a note to an unregistered person.</summary>
    [Serializable]
    public class GSTR1_cdnurNt
    {
    }
}
