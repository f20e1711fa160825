using System;

namespace TBUtility
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers
    /// compile. The login configuration's connection-test messages come from here, so that job
    /// stops when it shows one.
    /// </summary>
    internal static class SQ
    {
        private static NotSupportedException Missing(string id)
        {
            return new NotSupportedException("The encoded message table is not part of this source (" + id + ").");
        }

        public static string i_18 { get { throw Missing("i_18"); } }
        public static string i_31 { get { throw Missing("i_31"); } }
        public static string i_32 { get { throw Missing("i_32"); } }
        public static string i_33 { get { throw Missing("i_33"); } }
        public static string i_34 { get { throw Missing("i_34"); } }
        public static string i_35 { get { throw Missing("i_35"); } }
        public static string i_37 { get { throw Missing("i_37"); } }
    }
}
