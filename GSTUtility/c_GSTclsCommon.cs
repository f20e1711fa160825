using System;
using System.Collections.Generic;

namespace GSTUtility
{
    /// <summary>Splits long lists into the slices sent to the server one call at a time.</summary>
    public static class c_GSTclsCommon
    {
        /// <summary>The items from index start up to, not including, index end (clamped to the list).</summary>
        public static List<T> SliceList<T>(List<T> list, int start, int end)
        {
            start = Math.Max(0, start);
            end = Math.Min(list.Count, end);
            return end <= start ? new List<T>() : list.GetRange(start, end - start);
        }
    }
}
