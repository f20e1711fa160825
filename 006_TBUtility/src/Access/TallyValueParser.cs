using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads a value of a Tally reply node.</summary>
    internal static class TallyValueParser
    {
        public static string ParseValue(Tally.TallyBase tally, XmlNode node, string name) { return tally.ParseValue(node, name, null); }
        public static string ParseValue(Tally.TallyBase tally, XmlNode node, string name, XmlNamespaceManager nsmgr) { return tally.ParseValue(node, name, nsmgr); }
    }
}
