using System;

namespace ELDABEX.JSON.GSTR4
{
    /// <summary>Presence of a field in the JSON form.</summary>
    public enum JsonEnums
    {
        Optional
    }
}
