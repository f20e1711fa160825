using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>One rate line of an amended advance entry.</summary>
    [Serializable]
    public class GSTR1_AtaItm
    {
    }
}
