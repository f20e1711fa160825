using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3B
{
    /// <summary>Inward supplies liable to reverse charge.</summary>
    [Serializable]
    public class GSTR3B_GET_IsupRev
    {
    }
}
