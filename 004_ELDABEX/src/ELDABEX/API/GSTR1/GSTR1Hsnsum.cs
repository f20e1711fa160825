/*
 * Wraps a list of GSTR1GSTR1HsnSumDet entries with chksum, error_cd and error_msg strings; data
 * stays null until assigned.
 */
using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    [Serializable]
    public class GSTR1Hsnsum
    {
        public GSTR1Hsnsum()
        {
        }
        public string error_msg { get; set; }
        public List<GSTR1GSTR1HsnSumDet> data { get; set; }
        public string chksum { get; set; }
        public string error_cd { get; set; }
    }
}
