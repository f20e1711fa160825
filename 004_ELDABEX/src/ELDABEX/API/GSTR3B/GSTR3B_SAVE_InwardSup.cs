/*
 * Wraps the save-side isup_details list with an error message and code; the list is null until
 * assigned, not empty.
 */
using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_SAVE_InwardSup 
    {
        public GSTR3B_SAVE_InwardSup()
        {
        }
        public string error_msg { get; set; }
        public string error_cd { get; set; }
        public List<GSTR3B_SAVE_IsupDetail> isup_details { get; set; }

    }
}
