using System;

namespace Support
{
    /// <summary>A parameter value as text (Convert.ToString).</summary>
    public static class ParameterValueHelper
    {
        public static string GetText(object value)
        {
            return Convert.ToString(value);
        }
    }
}
