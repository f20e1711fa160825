/*
 * Pairs intr_details and ltfee_details with an error message and code; GSTR3B_SAVE_IntrLtfee, the
 * save counterpart, lacks ltfee_details.
 */
using System;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_GET_IntrLtfee
    {
        public GSTR3B_GET_IntrLtfee()
        {
        }
        public string error_msg { get; set; }
        public string error_cd { get; set; }
        public GSTR3B_GET_IntrDetails intr_details { get; set; }
        public GSTR3B_GET_LtfeeDetails ltfee_details { get; set; }

    }
}
