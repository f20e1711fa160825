using System.Text;

namespace ELDABEX.API
{
    /// <summary>Cleans a return's JSON before it is encrypted and sent.</summary>
    public static class ELDABEXCommon
    {
        /// <summary>
        /// Drops a byte-order mark, control characters and the white space outside JSON strings
        /// (line breaks, indents); text inside quotes is kept as it is.
        /// </summary>
        public static string RemoveJunk(string json)
        {
            if (string.IsNullOrEmpty(json))
                return json;
            StringBuilder sb = new StringBuilder(json.Length);
            bool inString = false;
            for (int i = 0; i < json.Length; i++)
            {
                char c = json[i];
                if (c == '\uFEFF')
                    continue;
                if (inString)
                {
                    if (char.IsControl(c))
                        continue;
                    sb.Append(c);
                    if (c == '\\' && i + 1 < json.Length)
                        sb.Append(json[++i]);
                    else if (c == '"')
                        inString = false;
                }
                else if (c == '"')
                {
                    inString = true;
                    sb.Append(c);
                }
                else if (!char.IsWhiteSpace(c) && !char.IsControl(c))
                {
                    sb.Append(c);
                }
            }
            return sb.ToString();
        }
    }
}
