using System;

namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// (Id-keyed numeric values of the business classes.)
    /// </summary>
    public static class ConfigValues
    {
        static int Hidden() { throw new NotSupportedException("ConfigValues: the encoded value table is not part of this source."); }

        public static int Get(int id) { return Hidden(); }
        public static int GetInt(int id) { return Hidden(); }
        public static int GetValue(int id) { return Hidden(); }
        public static int cum(int id) { return Hidden(); }
        public static int lju(int id) { return Hidden(); }
    }
}
