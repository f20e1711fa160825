using System;

namespace ELDABEX.JSON.GSTR4
{
    /// <summary>Taxpayer types used by ValidityAttribute.</summary>
    public enum ValidType
    {
        REG_,
        RP_
    }
}
