/*
 * Gathers five supply sections with an error message and code: osup_det, osup_zero, osup_nil_exmp,
 * isup_rev and osup_nongst. Each is a single object rather than a list, and any section absent
 * from the data stays null, so readers test each one before use.
 */
using System;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_GET_SupDetails
    {
        public GSTR3B_GET_SupDetails()
        {
        }
        public string error_msg { get; set; }
        public string error_cd { get; set; }
        public GSTR3B_GET_OsupDet osup_det { get; set; }
        public GSTR3B_GET_OsupZero osup_zero { get; set; }
        public GSTR3B_GET_OsupNilExmp osup_nil_exmp { get; set; }
        public GSTR3B_GET_IsupRev isup_rev { get; set; }
        public GSTR3B_GET_OsupNongst osup_nongst { get; set; }
       

    }
}
