using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>Rate and tax amounts of one line of an amended B2B invoice.</summary>
    [Serializable]
    public class GSTR1B2BAItemDetail
    {
    }
}
