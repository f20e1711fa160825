/*
 * Collects the itc sections with an error message and code: itc_avl, itc_rev and itc_inelg are
 * lists, while itc_net is a single object. All start null, so any section missing from the data
 * stays null.
 */
using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_GET_ItcElg
    {
        public GSTR3B_GET_ItcElg()
        {
        }
        public string error_msg { get; set; }
        public string error_cd { get; set; }
        public List<GSTR3B_GET_ItcAvl> itc_avl { get; set; }
        public List<GSTR3B_GET_ItcRev> itc_rev { get; set; }
        public GSTR3B_GET_ItcNet itc_net { get; set; }
        public List<GSTR3B_GET_ItcInelg> itc_inelg { get; set; }
    }
}
