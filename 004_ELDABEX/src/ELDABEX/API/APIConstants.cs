/*
 * Keeps the end point and actions of the GSTR-1A calls as static read-only fields. Each field is
 * read through ELDABEXSettings.Get once per application domain, before its first use, so later
 * changes to the settings do not reach them.
 */
namespace ELDABEX.API
{
    /// <summary>End point and actions of the GSTR-1A calls; the end point comes from settings.</summary>
    public static class APIConstants
    {
        /// <summary>
        /// This is the only field read with one argument; every other field here passes a second
        /// string, such as RETSAVE or B2B.
        /// </summary>
        public static readonly string save_gstr1a = ELDABEXSettings.Get("save_gstr1a");
        public static readonly string save_action = ELDABEXSettings.Get("save_action", "RETSAVE");
        public static readonly string summary_b2b_action = ELDABEXSettings.Get("summary_b2b_action", "B2B");
        public static readonly string summary_b2ba_action = ELDABEXSettings.Get("summary_b2ba_action", "B2BA");
        public static readonly string summary_gstr1a_action = ELDABEXSettings.Get("summary_gstr1a_action", "RETSUM");
        public static readonly string Get_CDN_Invoices_action = ELDABEXSettings.Get("Get_CDN_Invoices_action", "CDN");
        public static readonly string Get_CDNA_Invoices_action = ELDABEXSettings.Get("Get_CDNA_Invoices_action", "CDNA");
        /// <summary>
        /// These last three hold query parameter names rather than actions; the same names appear
        /// as CTIN_PARAM, FROM_TIME_PARAM and FLAG_PARAM in ELDABEXConstants.
        /// </summary>
        public static readonly string action_pan = ELDABEXSettings.Get("action_pan", "ctin");
        public static readonly string action_from_time = ELDABEXSettings.Get("action_from_time", "from_time");
        public static readonly string action_flag = ELDABEXSettings.Get("action_flag", "action_required");
    }
}
