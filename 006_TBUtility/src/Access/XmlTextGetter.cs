using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives the text of an XML document.</summary>
    internal static class XmlTextGetter
    {
        public static string GetOuterXml(XmlDocument document) { return document.OuterXml; }
    }
}
