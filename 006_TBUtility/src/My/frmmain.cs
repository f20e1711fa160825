using System.Text.RegularExpressions;

namespace TBUtility
{
    /// <summary>
    /// Stand-in for the host program's main form, which is not part of this source: it answers the
    /// two questions the Tally import asks it.
    /// </summary>
    public class frmmain
    {
        /// <summary>Whether Tally requests carry the HEADER element (Tally's import and export requests do).</summary>
        public bool IncludeSecurityCFG_in_XML()
        {
            return true;
        }

        /// <summary>True for an Indian GSTIN (two-digit state code, PAN, entity code, Z, check character) or none.</summary>
        public bool chkCountry(string gstin)
        {
            string text = (gstin ?? "").Trim();
            return text.Length == 0 || Regex.IsMatch(text, "^[0-9]{2}[A-Z]{5}[0-9]{4}[A-Z][0-9A-Z]Z[0-9A-Z]$", RegexOptions.IgnoreCase);
        }
    }
}
