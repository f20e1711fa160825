/*
 * Data access class that only passes the application object on to BaseDALC.
 */
using GSTEntity;

namespace Support
{
    internal sealed partial class ReportDataAccess : GSTDALC.BaseDALC
    {
        public ReportDataAccess(GSTDALC.GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
        {
        }
    }
}
