using System;

namespace VBCommon
{
    /// <summary>Value conversions of the forms.</summary>
    public static class TypeConvertor
    {
        /// <summary>The value as text (null and DBNull give "").</summary>
        public static new string ToString(object value)
        {
            return value == null || value is DBNull ? "" : Convert.ToString(value);
        }
    }
}
