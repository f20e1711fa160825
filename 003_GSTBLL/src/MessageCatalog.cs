using System;

namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// (Id-keyed message texts of the business classes.)
    /// </summary>
    public static class MessageCatalog
    {
        static string Hidden() { throw new NotSupportedException("MessageCatalog: the encoded message table is not part of this source."); }

        public static string Get(int id) { return Hidden(); }
        public static string GetMessage(int id) { return Hidden(); }
        public static string GetString(int id) { return Hidden(); }
        public static string cur(int id) { return Hidden(); }
    }
}
