/*
 * Groups a list of GSTR1_DocIssueDoc entries under an int doc_num; docs starts null.
 */
using System;
using System.Collections.Generic;


namespace ELDABEX.API.GSTR1
{
    [Serializable]
    public class GSTR1_DocIssueDocDet
    {
        public GSTR1_DocIssueDocDet()
        {
        }
        public int doc_num { get; set; }
        public List<GSTR1_DocIssueDoc> docs { get; set; }
    }
}
