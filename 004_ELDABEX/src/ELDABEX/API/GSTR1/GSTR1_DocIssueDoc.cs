using System;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR1
{
    /// <summary>One serial range of documents issued.</summary>
    [Serializable]
    public class GSTR1_DocIssueDoc
    {
    }
}
