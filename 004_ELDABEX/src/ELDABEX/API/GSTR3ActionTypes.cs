/*
 * Each action is read once, on first use of the class, from setting ELDABEX.<name>; a missing
 * setting falls back to the built-in code, so an unset DETAILS becomes RETDET.
 */
namespace ELDABEX.API
{
    /// <summary>Actions of the GSTR-3/3B calls (settings ELDABEX.&lt;name&gt; override them).</summary>
    public static class GSTR3ActionTypes
    {
        /// <summary>
        /// A setting that is present but empty gives an empty action, not RETSAVE.
        /// </summary>
        public static readonly string SAVE = ELDABEXSettings.Get("SAVE", "RETSAVE");
        public static readonly string DETAILS = ELDABEXSettings.Get("DETAILS", "RETDET");
        public static readonly string COMPUTE_LIAB = ELDABEXSettings.Get("COMPUTE_LIAB", "RETCMPLIAB");
        public static readonly string GEN_CPTAX = ELDABEXSettings.Get("GEN_CPTAX", "GENCPTAX");
        public static readonly string OFFSET_LIAB = ELDABEXSettings.Get("OFFSET_LIAB", "RETOFFSET");
        public static readonly string SUBMIT_REF = ELDABEXSettings.Get("SUBMIT_REF", "RETSUBREF");
    }
}
