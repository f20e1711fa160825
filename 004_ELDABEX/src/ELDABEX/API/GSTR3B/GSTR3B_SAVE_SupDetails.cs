/*
 * Gathers the five save-side supply sections with an error message and code, mirroring
 * GSTR3B_GET_SupDetails but with SAVE types. Each section is a single object, and any section left
 * unset stays null, so code that builds or reads it must handle each one.
 */
using System;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_SAVE_SupDetails
    {
        public GSTR3B_SAVE_SupDetails()
        {
        }

        public string error_msg { get; set; }
        public string error_cd { get; set; }
        public GSTR3B_SAVE_OsupDet osup_det { get; set; }
        public GSTR3B_SAVE_OsupZero osup_zero { get; set; }
        public GSTR3B_SAVE_OsupNilExmp osup_nil_exmp { get; set; }
        public GSTR3B_SAVE_IsupRev isup_rev { get; set; }
        public GSTR3B_SAVE_OsupNongst osup_nongst { get; set; }
       

    }
}
