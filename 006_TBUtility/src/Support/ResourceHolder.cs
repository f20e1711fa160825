using System;

namespace TBUtility
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers
    /// compile. The numbers the part keeps in it (indexes, limits, sizes and font metrics of the
    /// forms) are looked up by position here, so each job that reads one stops at that call.
    /// </summary>
    internal static class ResourceHolder
    {
        private static NotSupportedException Missing(int id)
        {
            return new NotSupportedException("The encoded number table is not part of this source (number " + id + ").");
        }

        public static int are(int id)
        {
            throw Missing(id);
        }

        public static int GetInt32(int id)
        {
            throw Missing(id);
        }

        public static int GetInt(int id)
        {
            throw Missing(id);
        }

        public static float dqn(int id)
        {
            throw Missing(id);
        }

        public static float GetSingle(int id)
        {
            throw Missing(id);
        }

        public static double dqo(int id)
        {
            throw Missing(id);
        }

        public static decimal GetDecimal(int id)
        {
            throw Missing(id);
        }
    }
}
