using System;

namespace ELDABEX.JSON.GSTR4
{
    /// <summary>Why a field is hidden.</summary>
    public enum HiddenEnums
    {
        Response,
        FIELD_STATUS
    }
}
