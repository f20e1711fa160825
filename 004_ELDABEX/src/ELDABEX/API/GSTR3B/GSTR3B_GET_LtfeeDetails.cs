/*
 * Holds two doubles, camt and samt, reached through ltfee_details of GSTR3B_GET_IntrLtfee; both
 * default to 0.
 */
using System;

namespace ELDABEX.API.GSTR3B
{
    [Serializable]
    public class GSTR3B_GET_LtfeeDetails
    {
        public GSTR3B_GET_LtfeeDetails()
        {
        }

        public double camt { get; set; }
        public double samt { get; set; }
    }
}
