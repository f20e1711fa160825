using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR2A
{
    /// <summary>An amended inward credit/debit note.</summary>
    [Serializable]
    public class GSTR2ACdna_Nt
    {
    }
}
