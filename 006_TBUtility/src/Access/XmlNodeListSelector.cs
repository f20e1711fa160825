using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: selects the nodes under a node.</summary>
    internal static class XmlNodeListSelector
    {
        public static XmlNodeList cxt(XmlNode node, string xpath, XmlNamespaceManager nsmgr) { return nsmgr == null ? node.SelectNodes(xpath) : node.SelectNodes(xpath, nsmgr); }
    }
}
