using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>An amended credit/debit note to an unregistered person.</summary>
    [Serializable]
    public class GSTR1_Cdnura
    {
    }
}
