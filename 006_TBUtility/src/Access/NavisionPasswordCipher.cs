using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: encodes and decodes the password that the Navision settings file keeps. The cipher is not part of this source; the methods exist only so that their callers compile.</summary>
    internal static class NavisionPasswordCipher
    {
        public static string Encode(string value) { throw new NotSupportedException("The settings password cipher is not part of this source."); }
        public static string Decode(string value) { throw new NotSupportedException("The settings password cipher is not part of this source."); }
    }
}
