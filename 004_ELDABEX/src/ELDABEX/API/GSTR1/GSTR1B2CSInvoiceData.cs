using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>A B2C small supplies line, per place of supply and rate.</summary>
    [Serializable]
    public class GSTR1B2CSInvoiceData
    {
    }
}
