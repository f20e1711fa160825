/*
 * Describes one filed-return entry as seven strings (arn, ret_prd, mof, dof, rtntype, status and
 * valid). Each is a plain get/set over its own private field, starts null, and is stored without
 * parsing or checks.
 */
namespace ELDABEX.API.ViewAndTrackReturns
{
    public class EFiledlist
    {
        string ret_prd_;
        string mof_;
        string dof_;
        string rtntype_;
        string status_;
        string valid_;
        string arn_;
        public EFiledlist()
        {

        }

        public string arn { get { return arn_; } set { arn_ = value; } }
        public string ret_prd { get { return ret_prd_; } set { ret_prd_ = value; } }
        public string mof { get { return mof_; } set { mof_ = value; } }
        public string dof { get { return dof_; } set { dof_ = value; } }
        public string rtntype { get { return rtntype_; } set { rtntype_ = value; } }
        public string status { get { return status_; } set { status_ = value; } }
        public string valid { get { return valid_; } set { valid_ = value; } }
    }
}
