using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: tells whether a text is empty.</summary>
    internal static class InstanceHolder218
    {
        public static bool IsEmpty(string value) { return string.IsNullOrEmpty(value); }
        public static bool buf(string value) { return string.IsNullOrEmpty(value); }
    }
}
