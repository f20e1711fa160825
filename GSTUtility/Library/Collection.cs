/*
 * Builds string lists: each read of New_StringList gives a separate empty list, and Add appends to
 * whichever list is passed in.
 */
using System.Collections.Generic;

namespace GSTUtility.Library
{
    public static class Collection
    {
        /// <summary>A new, empty list on every read.</summary>
        public static List<string> New_StringList
        {
            get { return new List<string>(); }
        }

        public static void Add(List<string> list, string value)
        {
            list.Add(value);
        }
    }
}
