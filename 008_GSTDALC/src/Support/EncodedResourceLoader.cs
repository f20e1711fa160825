using System;

namespace Support
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// GetInt, GetInt32 and cbe are the id-keyed number lookups.
    /// </summary>
    public static class EncodedResourceLoader
    {
        public static int GetInt(int id) { throw Missing(id); }
        public static int GetInt32(int id) { throw Missing(id); }
        public static int cbe(int id) { throw Missing(id); }

        private static NotSupportedException Missing(int id)
        {
            return new NotSupportedException("EncodedResourceLoader: the encoded table is not part of this source (id " + id + ").");
        }
    }
}
