using System;

namespace ELDABEX.JSON.GSTR4
{
    /// <summary>Join kinds used by JoinAttribute.</summary>
    public enum JoinEnums
    {
        InnerJoin
    }
}
