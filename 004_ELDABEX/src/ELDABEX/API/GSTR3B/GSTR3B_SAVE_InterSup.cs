/*
 * Groups the save-side row lists unreg_details, comp_details and uin_details with an error message
 * and code. GSTR3B_SAVETOTAL holds several of these in a list, and each inner list stays null
 * until assigned.
 */
using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_SAVE_InterSup
    {
        public GSTR3B_SAVE_InterSup()
        {
        }
        public string error_msg { get; set; }
        public string error_cd { get; set; }
        public List<GSTR3B_SAVE_UnregDetail> unreg_details { get; set; }
        public List<GSTR3B_SAVE_CompDetail> comp_details { get; set; }
        public List<GSTR3B_SAVE_UinDetail> uin_details { get; set; }
    }
}
