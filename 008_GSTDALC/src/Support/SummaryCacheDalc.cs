/*
 * Sealed partial `BaseDALC` subclass holding a `dictSql` field, built from the application object.
 */
using System.Collections.Generic;
using GSTDALC;

namespace Support
{
    internal sealed partial class SummaryCacheDalc : BaseDALC
    {
        Dictionary<string, string> dictSql;
        public SummaryCacheDalc(GSTApplicatationClass s)
            : base(s)
        { }
    }

}
