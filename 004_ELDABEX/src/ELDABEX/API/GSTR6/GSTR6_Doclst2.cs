using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR6
{
    /// <summary>The same section as IsdRecord, under the name this return's models use.</summary>
    [Serializable]
    public class GSTR6_Doclst2 : ELDABEX.API.GSTR1.IsdRecord
    {
    }
}
