/*
 * Groups one counterparty's isd entries: ctin, cfs and a doclist of GSTR2ADoclist, which stays
 * null until set. The group has no error fields.
 */
namespace ELDABEX.API.GSTR2A
{
    using System;
    using System.Collections.Generic;

    [Serializable]
    public class GSTR2AIsd
    {
        public string ctin { get; set; }

        public string cfs { get; set; }

        public List<GSTR2ADoclist> doclist { get; set; }
    }
}
