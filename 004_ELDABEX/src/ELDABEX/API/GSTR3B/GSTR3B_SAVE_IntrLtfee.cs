/*
 * Holds intr_details with an error message and code; unlike GSTR3B_GET_IntrLtfee it has no
 * ltfee_details.
 */
using System;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_SAVE_IntrLtfee
    {
        public GSTR3B_SAVE_IntrLtfee()
        {
        }
        public string error_msg { get; set; }
        public string error_cd { get; set; }
        public GSTR3B_SAVE_IntrDetails intr_details { get; set; }
    }
}
