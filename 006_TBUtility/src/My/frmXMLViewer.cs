using System.Xml;

namespace TBUtility
{
    /// <summary>
    /// Keeps the last Tally reply as an XML document (the XML viewer of the host program shows it;
    /// the viewer window itself is not part of this source).
    /// </summary>
    public class frmXMLViewer
    {
        private XmlDocument responseXml = new XmlDocument();

        public XmlDocument getResponseXmlData()
        {
            return responseXml;
        }

        /// <summary>Loads the reply text into the document; an empty or unreadable reply leaves the document empty.</summary>
        public void saveResponseXml(XmlDocument document, string response)
        {
            responseXml = document;
            document.RemoveAll();
            if (string.IsNullOrWhiteSpace(response))
            {
                return;
            }
            document.XmlResolver = null;
            try
            {
                document.LoadXml(response);
            }
            catch (XmlException)
            {
                document.RemoveAll();
            }
        }
    }
}
