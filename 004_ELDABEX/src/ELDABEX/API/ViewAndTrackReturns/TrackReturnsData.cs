/*
 * Carries the gstin, ret_period and rtype strings, each kept in its own private field without
 * checks and null until assigned.
 */
namespace ELDABEX.API.ViewAndTrackReturns
{
    public class TrackReturnsData
    {
        string rtype_;
        string gstin_;
        string ret_period_;

        public TrackReturnsData()
        {

        }
        public string gstin { get { return gstin_; } set { gstin_ = value; } }
        public string ret_period { get { return ret_period_; } set { ret_period_ = value; } }
        public string rtype { get { return rtype_; } set { rtype_ = value; } }
    }
}
