using System;

namespace Support
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// GetString and cbv are the id-keyed text lookups.
    /// </summary>
    public static class EncodedResourceLoaderSecondary
    {
        public static string GetString(int id) { throw Missing(id); }
        public static string cbv(int id) { throw Missing(id); }

        private static NotSupportedException Missing(int id)
        {
            return new NotSupportedException("EncodedResourceLoaderSecondary: the encoded table is not part of this source (id " + id + ").");
        }
    }
}
