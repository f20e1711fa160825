using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR8
{
    /// <summary>The same section as CreditDebitNoteUnregistered, under the name this return's models use.</summary>
    [Serializable]
    public class GSTR8_Cdnur : CreditDebitNoteUnregistered
    {
    }
}
