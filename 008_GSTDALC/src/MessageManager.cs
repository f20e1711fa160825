using System;

namespace GSTDALC
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers
    /// compile. getMessage(id) is the id-keyed message lookup BaseDALC compares its results with.
    /// </summary>
    public static class MessageManager
    {
        public static string getMessage(int id)
        {
            throw new NotSupportedException("MessageManager: the encoded message table is not part of this source (id " + id + ").");
        }
    }
}
