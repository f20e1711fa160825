using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives the child nodes of a node.</summary>
    internal static class aht
    {
        public static XmlNodeList dop(XmlNode node) { return node.ChildNodes; }
    }
}
