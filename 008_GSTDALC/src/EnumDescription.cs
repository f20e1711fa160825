using System;

namespace GSTDALC
{
    /// <summary>An enum value's text as the DALC traces write it (its name).</summary>
    internal static class EnumDescription
    {
        public static string GetDescription(this Enum value)
        {
            return value.ToString();
        }
    }
}
