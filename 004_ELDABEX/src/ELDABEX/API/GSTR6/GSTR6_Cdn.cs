using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR6
{
    /// <summary>The same section as CreditDebitNoteGroup, under the name this return's models use.</summary>
    [Serializable]
    public class GSTR6_Cdn : CreditDebitNoteGroup
    {
    }
}
