using System;

namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// (The encoded setting values the report-template business class compares.)
    /// </summary>
    public static class GSTCommonFunctions
    {
        public static string GetEncString(string value) { throw new NotSupportedException("GSTCommonFunctions.GetEncString: the encoded table is not part of this source."); }
        public static string GetDecString(string value) { throw new NotSupportedException("GSTCommonFunctions.GetDecString: the encoded table is not part of this source."); }
    }
}
