using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: selects one node under a node.</summary>
    internal static class afr
    {
        public static XmlNode dkh(XmlNode node, string xpath, XmlNamespaceManager nsmgr) { return nsmgr == null ? node.SelectSingleNode(xpath) : node.SelectSingleNode(xpath, nsmgr); }
    }
}
