using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives the length of a text.</summary>
    internal static class InstanceHolder451
    {
        public static int GetLength(string value) { return (value ?? "").Length; }
        public static int cmh(string value) { return (value ?? "").Length; }
    }
}
