/*
 * Pairs a chksum string and error fields with a list of GSTR1_DocIssueDocDet groups; doc_det is
 * null until assigned.
 */
using System;
using System.Collections.Generic;


namespace ELDABEX.API.GSTR1
{
    [Serializable]
    public class GSTR1_DocIssue
    {
        public GSTR1_DocIssue()
        {
        }
        public string chksum { get; set; }
        public  List<GSTR1_DocIssueDocDet> doc_det { get; set; }
        public string error_msg { get; set; }
        public string error_cd { get; set; }
    }
}
