using System.Xml;

namespace GSTUtility.Tally
{
    /// <summary>Reads the company that is open in Tally.</summary>
    public class Compmaster
    {
        private readonly ITallyConnection connection;

        public Compmaster(ITallyConnection connection)
        {
            this.connection = connection;
        }

        /// <summary>
        /// Asks Tally for its current company (the $$CurrentCompany function); "" when Tally does
        /// not answer or no company is open.
        /// </summary>
        public string getCompanyName()
        {
            string request = "<ENVELOPE><HEADER><VERSION>1</VERSION><TALLYREQUEST>Export</TALLYREQUEST>"
                + "<TYPE>Function</TYPE><ID>$$CurrentCompany</ID></HEADER><BODY><DESC></DESC></BODY></ENVELOPE>";
            string reply = connection.PostToTally(request);
            if (string.IsNullOrWhiteSpace(reply))
            {
                return "";
            }
            XmlDocument document = new XmlDocument();
            document.XmlResolver = null;
            try
            {
                document.LoadXml(reply);
            }
            catch (XmlException)
            {
                return "";
            }
            XmlNode result = document.SelectSingleNode("//RESULT");
            return result == null ? "" : result.InnerText.Trim();
        }
    }
}
