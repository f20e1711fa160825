using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: counts nodes.</summary>
    internal static class NodeCounter
    {
        public static int dob(XmlNodeList nodes) { return nodes == null ? 0 : nodes.Count; }
    }
}
