using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads the text of a node ("" for none).</summary>
    internal static class NodeTextReader
    {
        public static string dbp(XmlNode node) { return node == null ? "" : node.InnerText; }
    }
}
