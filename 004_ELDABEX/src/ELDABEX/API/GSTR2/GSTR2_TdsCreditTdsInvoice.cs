using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR2
{
    /// <summary>One invoice on which tax was deducted at source.</summary>
    [Serializable]
    public class GSTR2_TdsCreditTdsInvoice
    {
    }
}
