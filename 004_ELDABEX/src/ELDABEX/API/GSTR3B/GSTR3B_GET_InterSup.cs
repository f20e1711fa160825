/*
 * Groups three row lists, unreg_details, comp_details and uin_details, whose row types share pos,
 * txval and iamt, with an error message and code. Each list stays null until assigned, so check
 * before iterating.
 */
using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_GET_InterSup
    {
        public GSTR3B_GET_InterSup()
        {
        }
        public string error_msg { get; set; }
        public string error_cd { get; set; }
        public List<GSTR3B_GET_UnregDetail> unreg_details { get; set; }
        public List<GSTR3B_GET_CompDetail> comp_details { get; set; }
        public List<GSTR3B_GET_UinDetail> uin_details { get; set; }
    }
}
