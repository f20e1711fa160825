/*
 * Each action is read once, on first use of the class, from setting ELDABEX.<name>; a missing
 * setting falls back to the name itself.
 */
namespace ELDABEX.API
{
    /// <summary>Actions of the GSTR-2A calls (settings ELDABEX.&lt;name&gt; override them).</summary>
    public static class GSTR2AActionTypes
    {
        /// <summary>
        /// A setting that is present but empty gives an empty action.
        /// </summary>
        public static readonly string B2B = ELDABEXSettings.Get("B2B", "B2B");
        public static readonly string CDN = ELDABEXSettings.Get("CDN", "CDN");
        public static readonly string CDNA = ELDABEXSettings.Get("CDNA", "CDNA");
        public static readonly string ISD = ELDABEXSettings.Get("ISD", "ISD");
    }
}
