/*
 * Declares a BaseDALC subclass whose constructor only forwards the application object to the base.
 */
using GSTDALC;

namespace Support
{
    internal sealed partial class ReportCacheDalc : BaseDALC
    {
        public ReportCacheDalc(GSTApplicatationClass obj_GSTApplicatationClass)
            : base(obj_GSTApplicatationClass)
        {

        }
    }
}
