using System;

namespace ELDABEX.JSON.GSTR4
{
    /// <summary>Kinds of output placement used by OutputAttribute.</summary>
    public enum OutputEnums
    {
        Flat,
        Map,
        Mandatory
    }
}
