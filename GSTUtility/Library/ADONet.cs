using System.Xml;

namespace GSTUtility.Library
{
    public static class ADONet
    {
        /// <summary>Text of the node; null gives "".</summary>
        public static string GetNodeText(XmlNode node)
        {
            return node == null ? "" : node.InnerText;
        }

        /// <summary>Text of the first child element named name, else of the attribute of that name; "" when neither is there.</summary>
        public static string GetNodeText(XmlNode node, string name)
        {
            if (node == null)
            {
                return "";
            }
            XmlNode child = node.SelectSingleNode(name);
            if (child != null)
            {
                return child.InnerText;
            }
            if (node.Attributes != null && node.Attributes[name] != null)
            {
                return node.Attributes[name].Value;
            }
            return "";
        }
    }
}
