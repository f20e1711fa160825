/*
 * Data access class that only passes the application object on to BaseDALC.
 */
namespace Support
{
    internal sealed partial class AvailabilityDataAccess : GSTDALC.BaseDALC
    {
        public AvailabilityDataAccess(GSTDALC.GSTApplicatationClass obj_GSTApplicatationClass) : base(obj_GSTApplicatationClass)
        {
        }
    }
}
