/*
 * Holds eleven string fields and a list of GSTR1_AtaItm entries with no validation; odoc_dt and
 * doc_dt are plain strings with no format checked, and itms stays null until a list is assigned,
 * so Add on it fails before then.
 */
using System;
using System.Collections.Generic;


namespace ELDABEX.API.GSTR1
{
    [Serializable]
    public class GSTR1_Ata
    {
        public GSTR1_Ata()
        {
        }
        public string chksum { get; set; }
        public string typ { get; set; }
        public string ocpty { get; set; }
        public string odoc_num { get; set; }
        public string odoc_dt { get; set; }
        public string cpty { get; set; }
        public string state_cd { get; set; }
        public string doc_num { get; set; }
        public string doc_dt { get; set; }
        public List<GSTR1_AtaItm> itms { get; set; }
        public string error_msg { get; set; }
        public string error_cd { get; set; }
    }
}
