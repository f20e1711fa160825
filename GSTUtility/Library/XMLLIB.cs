/*
 * Thin wrappers over System.Xml that create an empty XmlDocument, select node lists or one node by
 * XPath from a document or any node, and count nodes with a null list treated as empty.
 */
using System.Xml;

namespace GSTUtility.Library
{
    public static class XMLLIB
    {
        public static XmlDocument IntiXmlDoc()
        {
            return new XmlDocument();
        }

        public static XmlNodeList Xml_SelectNodes(XmlDocument doc, string xpath)
        {
            return doc.SelectNodes(xpath);
        }

        public static XmlNodeList XML_SelectNode(XmlNode node, string xpath)
        {
            return node.SelectNodes(xpath);
        }

        public static XmlNode Xml_SelectSingleNode(XmlNode node, string xpath)
        {
            // SelectSingleNode gives the first match in document order, or null when nothing
            // matches.
            return node.SelectSingleNode(xpath);
        }

        /// <summary>Number of nodes; null counts as none.</summary>
        public static int ReturnNodeCount(XmlNodeList list)
        {
            return list == null ? 0 : list.Count;
        }
    }
}
