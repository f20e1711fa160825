using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>One serial range of documents issued.</summary>
    [Serializable]
    public class GSTR1_DocIssueDoc
    {
        public int num { get; set; }
        public string from { get; set; }
        public string to { get; set; }
        public int totnum { get; set; }
        public int cancel { get; set; }
        public int net_issue { get; set; }
    }
}
