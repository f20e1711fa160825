using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR2A
{
    /// <summary>One document distributed by an input service distributor.</summary>
    [Serializable]
    public class GSTR2ADoclist
    {
    }
}
