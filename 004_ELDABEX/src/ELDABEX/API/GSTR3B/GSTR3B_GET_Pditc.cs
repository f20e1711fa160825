using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3B
{
    /// <summary>Tax paid through input tax credit.</summary>
    [Serializable]
    public class GSTR3B_GET_Pditc
    {
    }
}
