/*
 * Sealed partial `BaseDALC` subclass holding a `dictSql` field, built from the application object.
 */
using System.Collections.Generic;
using GSTDALC;

namespace Support
{
    internal sealed partial class ReportCacheDalc3 : BaseDALC
    {
        Dictionary<string, string> dictSql;
        public ReportCacheDalc3(GSTApplicatationClass s)
            : base(s)
        { }
    }
}
