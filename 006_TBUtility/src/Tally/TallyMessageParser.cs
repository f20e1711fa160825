using System.Security;
using System.Xml;

namespace TBUtility.Tally
{
    /// <summary>
    /// Sends a request through a HttpRequestHandler and reads Tally's reply: a reply that Tally
    /// marks with LINEERROR is an error, any other reply is the response.
    /// </summary>
    public static class TallyMessageParser
    {
        public static TallyResult GetTallyResponse(HttpRequestHandler handler, string requestXml)
        {
            TallyResult result = handler.POSTRequest(requestXml);
            if (result.Status == ReturnStatus.Pending)
            {
                string body = result.Message ?? "";
                string lineError = GetLineError(body);
                if (lineError != null)
                {
                    result.Status = ReturnStatus.Error;
                    result.Message = lineError;
                    result.Response = "";
                }
                else
                {
                    result.Status = ReturnStatus.Success;
                    result.Response = GetClearResponse(body);
                }
            }
            return result;
        }

        /// <summary>The text of a reply without the control characters that Tally puts in names and XML does not allow.</summary>
        public static string GetClearResponse(string response)
        {
            if (string.IsNullOrEmpty(response))
            {
                return "";
            }
            string text = response.Replace("&#4;", "");
            System.Text.StringBuilder sb = new System.Text.StringBuilder(text.Length);
            foreach (char c in text)
            {
                if (c >= ' ' || c == '\t' || c == '\n' || c == '\r')
                {
                    sb.Append(c);
                }
            }
            return sb.ToString();
        }

        public static string GetClearResponse(XmlDocument document)
        {
            return document == null ? "" : GetClearResponse(document.OuterXml);
        }

        /// <summary>Wraps a message as a Tally error envelope, so that it reads like Tally's own error reply.</summary>
        public static string ReturnEnvelopeTag(string message)
        {
            return "<ENVELOPE><LINEERROR>" + SecurityElement.Escape(message ?? "") + "</LINEERROR></ENVELOPE>";
        }

        private static string GetLineError(string body)
        {
            int start = body.IndexOf("<LINEERROR>", System.StringComparison.OrdinalIgnoreCase);
            if (start < 0)
            {
                return null;
            }
            start += "<LINEERROR>".Length;
            int end = body.IndexOf("</LINEERROR>", start, System.StringComparison.OrdinalIgnoreCase);
            return end < 0 ? body.Substring(start) : body.Substring(start, end - start);
        }
    }
}
