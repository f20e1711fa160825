/*
 * Holds a GSTR8_SUMMARY record: the gstin, ret_period and chksum strings, a list of GSTR8_SecSum
 * entries, and single GSTR8_Txpd and GSTR8_RefClaim objects. Properties only pass values to and
 * from private fields, with no checks.
 */
using ELDABEX.API.GSTR8;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR8
{
    public partial class GSTR8_SUMMARY
    {
        #region private variables declaration
        private string _gstin;

        private string _ret_period;

        private string _chksum;

        /// <summary>
        /// sec_sum is a list, while txpd and ref_claim below are single objects. All three are null
        /// until assigned, so readers must check each one before use.
        /// </summary>
        private List<GSTR8_SecSum> _sec_sum;

        private GSTR8_Txpd _txpd;

        private GSTR8_RefClaim _ref_claim;
        #endregion

        public string gstin
        {
            get { return _gstin; }
            set { _gstin = value; }
        }
        public string ret_period
        {
            get { return _ret_period; }
            set { _ret_period = value; }
        }
        public string chksum
        {
            get { return _chksum; }
            set { _chksum = value; }
        }
        public List<GSTR8_SecSum> sec_sum
        {
            get { return _sec_sum; }
            set { _sec_sum = value; }
        }
        public GSTR8_Txpd txpd
        {
            get { return _txpd; }
            set { _txpd = value; }
        }
        public GSTR8_RefClaim ref_claim
        {
            get { return _ref_claim; }
            set { _ref_claim = value; }
        }
    }
}
