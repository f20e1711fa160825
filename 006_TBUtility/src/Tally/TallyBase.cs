using System;
using System.Globalization;
using System.Security;
using System.Xml;

namespace TBUtility.Tally
{
    /// <summary>
    /// Base of the Tally import classes: one connection to Tally's XML port (server and port),
    /// the request call, the current company, and the readers of the reply's XML nodes that the
    /// import classes share. A node value is read from the attribute of that name, else from the
    /// first child that the name (an XPath) selects; a missing value reads as "".
    /// </summary>
    public class TallyBase : HttpRequestHandler, GSTUtility.Tally.ITallyConnection
    {
        /// <summary>The Tally program folder given by the settings.</summary>
        protected string TallyPath;

        public TallyBase(string TallyPort, string TallyServer, string TPath)
        {
            _TallyPort = TallyPort;
            TallyPath = TPath;
            string server = (TallyServer ?? "").Trim();
            if (server.Length == 0)
            {
                server = "localhost";
            }
            if (!server.StartsWith("http://", StringComparison.OrdinalIgnoreCase) && !server.StartsWith("https://", StringComparison.OrdinalIgnoreCase))
            {
                server = "http://" + server;
            }
            _httpurl = server + ":" + TallyPort;
        }

        #region Requests

        /// <summary>Sends a request to Tally and reads its reply.</summary>
        public TallyResult GetTallyResult(string requestXml)
        {
            return TallyMessageParser.GetTallyResponse(this, requestXml);
        }

        public TallyResult RevertTallyPort(string requestXml)
        {
            return GetTallyResult(requestXml);
        }

        public TallyResult postData(TallyBase tally, string requestXml)
        {
            return tally.GetTallyResult(requestXml);
        }

        public TallyResult RunSQL(TallyBase tally, string requestXml)
        {
            return tally.GetTallyResult(requestXml);
        }

        /// <summary>The reply to a request, or "" when Tally did not answer it.</summary>
        string GSTUtility.Tally.ITallyConnection.PostToTally(string requestXml)
        {
            TallyResult result = GetTallyResult(requestXml);
            return result.Status == ReturnStatus.Success ? result.Response : "";
        }

        #endregion

        #region Company

        /// <summary>The company open in Tally, "" when none is or Tally does not answer.</summary>
        public string GetCompanyName()
        {
            return new GSTUtility.Tally.Compmaster(this).getCompanyName();
        }

        public string GetCompanyList()
        {
            return GetCompanyName();
        }

        public string getCurrentCompany()
        {
            return GetCompanyName();
        }

        public string BookLibrary(TallyBase tally)
        {
            return tally.GetCompanyName();
        }

        #endregion

        #region Node readers

        public string ParseValue(XmlNode node, string name, XmlNamespaceManager nsmgr)
        {
            if (node == null || string.IsNullOrEmpty(name))
            {
                return "";
            }
            if (node.Attributes != null && name.IndexOfAny(new[] { '/', '.', ':' }) < 0)
            {
                XmlAttribute attribute = node.Attributes[name];
                if (attribute != null)
                {
                    return attribute.Value;
                }
            }
            XmlNode child = getSingleNodeByFullPath(node, name, nsmgr);
            return child == null ? "" : child.InnerText;
        }

        public string SafeGet(XmlNode node, string name)
        {
            return ParseValue(node, name, null);
        }

        public string SafeGet(XmlNode node, string name, XmlNamespaceManager nsmgr)
        {
            return ParseValue(node, name, nsmgr);
        }

        public string getNodeValue(XmlNode node, string name)
        {
            return ParseValue(node, name, null);
        }

        public string getNodeText(XmlNode node, string name)
        {
            return ParseValue(node, name, null).Trim();
        }

        public string TryGetNodeInnerText(XmlNode node, string name, XmlNamespaceManager nsmgr)
        {
            return ParseValue(node, name, nsmgr);
        }

        public string XMLExtractData(XmlNode node, string name, XmlNamespaceManager nsmgr)
        {
            return ParseValue(node, name, nsmgr);
        }

        public string GetNodeValueByName(XmlNode node, string name, XmlNamespaceManager nsmgr)
        {
            return ParseValue(node, name, nsmgr);
        }

        public string getValueFromTag(TallyBase tally, XmlNode node, string name, XmlNamespaceManager nsmgr)
        {
            return tally.ParseValue(node, name, nsmgr);
        }

        public string CheckXmlNode(XmlNode node, string name)
        {
            return ParseValue(node, name, null);
        }

        /// <summary>The first node under node that the path selects, or null (also for a path that is not valid XPath).</summary>
        public XmlNode getSingleNodeByFullPath(XmlNode node, string path, XmlNamespaceManager nsmgr)
        {
            if (node == null || string.IsNullOrEmpty(path))
            {
                return null;
            }
            try
            {
                return nsmgr == null ? node.SelectSingleNode(path) : node.SelectSingleNode(path, nsmgr);
            }
            catch (System.Xml.XPath.XPathException)
            {
                return null;
            }
        }

        /// <summary>The party ledger of a voucher: PARTYLEDGERNAME, else the first ledger entry's LEDGERNAME.</summary>
        public string ParsePartitionLedgerName(XmlNode node)
        {
            string name = ParseValue(node, "PARTYLEDGERNAME", null);
            if (name.Trim().Length == 0)
            {
                name = ParseValue(node, ".//LEDGERNAME", null);
            }
            return name;
        }

        #endregion

        #region Values

        /// <summary>The value as text without the characters that XML 1.0 does not allow; null gives "".</summary>
        public string GetValidCharValue(object value)
        {
            string text = Convert.ToString(value) ?? "";
            System.Text.StringBuilder sb = new System.Text.StringBuilder(text.Length);
            foreach (char c in text)
            {
                if (c >= ' ' || c == '\t' || c == '\n' || c == '\r')
                {
                    sb.Append(c);
                }
            }
            return sb.ToString().Trim();
        }

        /// <summary>The value as text escaped for an XML request.</summary>
        public string getStringToPutInXML(object value)
        {
            return SecurityElement.Escape(Convert.ToString(value) ?? "");
        }

        /// <summary>A number read from Tally ("1,180.00", "-50.00 Dr"); 0 when there is none.</summary>
        public decimal getConvertedIntValue(object value)
        {
            return ConvertToDecimal(Convert.ToString(value));
        }

        public decimal ConvertToDecimal(string value)
        {
            string text = CleanNumber(value);
            decimal result;
            return decimal.TryParse(text, NumberStyles.Number, CultureInfo.InvariantCulture, out result) ? result : 0m;
        }

        public double ConvertToDouble(string value)
        {
            string text = CleanNumber(value);
            double result;
            return double.TryParse(text, NumberStyles.Number, CultureInfo.InvariantCulture, out result) ? result : 0d;
        }

        private static string CleanNumber(string value)
        {
            if (value == null)
            {
                return "";
            }
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            foreach (char c in value)
            {
                if (char.IsDigit(c) || c == '.' || c == '-')
                {
                    sb.Append(c);
                }
            }
            return sb.ToString();
        }

        /// <summary>A Tally date (yyyyMMdd, or any date the current culture reads); DateTime.MinValue when it is none.</summary>
        public DateTime getDatefromDetail(string value)
        {
            string text = (value ?? "").Trim();
            DateTime result;
            if (DateTime.TryParseExact(text, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, out result))
            {
                return result;
            }
            if (DateTime.TryParse(text, out result))
            {
                return result;
            }
            return DateTime.MinValue;
        }

        /// <summary>True when the date text falls within from..to (whole days).</summary>
        public bool dateRangeCheck(DateTime from, DateTime to, string date)
        {
            DateTime value = getDatefromDetail(date);
            return value != DateTime.MinValue && value.Date >= from.Date && value.Date <= to.Date;
        }

        /// <summary>A date (dd/MM/yyyy, yyyyMMdd, or as the current culture reads it) as dd-MM-yyyy; "" when it is none.</summary>
        public string GetValidDate(string value)
        {
            string text = (value ?? "").Trim();
            DateTime result;
            if (DateTime.TryParseExact(text, new[] { "dd/MM/yyyy", "dd-MM-yyyy", "yyyyMMdd" }, CultureInfo.InvariantCulture, DateTimeStyles.None, out result)
                || DateTime.TryParse(text, out result))
            {
                return result.ToString("dd-MM-yyyy", CultureInfo.InvariantCulture);
            }
            return "";
        }

        #endregion
    }
}
