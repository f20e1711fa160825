using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: selects one node or the nodes under a node, gives its child nodes, counts nodes and reads the text of a node ("" for none).</summary>
    internal static class XmlNodeAccess
    {
        public static XmlNode SelectSingleNode(XmlNode node, string xpath, XmlNamespaceManager nsmgr) { return nsmgr == null ? node.SelectSingleNode(xpath) : node.SelectSingleNode(xpath, nsmgr); }
        public static XmlNodeList SelectNodes(XmlNode node, string xpath, XmlNamespaceManager nsmgr) { return nsmgr == null ? node.SelectNodes(xpath) : node.SelectNodes(xpath, nsmgr); }
        public static XmlNodeList GetChildNodes(XmlNode node) { return node.ChildNodes; }
        public static int Count(XmlNodeList nodes) { return nodes == null ? 0 : nodes.Count; }
        public static string GetText(XmlNode node) { return node == null ? "" : node.InnerText; }
    }
}
