using System.Xml;

namespace GSTDALC
{
    /// <summary>The tag lookup BaseDALC.InsertQueryBulk reads its rows with.</summary>
    public static class XMLProcessing
    {
        public static XmlNodeList GetTagNodeValue(XmlDocument Xdoc, string tagName)
        {
            return Xdoc.GetElementsByTagName(tagName);
        }
    }
}
