/*
 * Holds ctin and cfs strings, a list of CreditDebitNote entries and two error strings, each behind
 * an explicit backing field whose property only stores and returns the value. It has the same
 * shape as GSTR1AB2BInvoiceData, with nt in place of inv.
 */
using System.Collections.Generic;


namespace ELDABEX.API.GSTR1A
{
    public class GSTR1ACDNInvoiceData
    {
        #region Private Variable

        private string _ctin;
        private string _cfs;
        /// <summary>
        /// _nt starts null and no constructor creates it, so code that adds notes must assign a
        /// list first; the setter keeps the caller's list reference rather than copying it.
        /// </summary>
        private List<CreditDebitNote> _nt;
        private string _error_msg;
        private string _error_cd;
        #endregion
        #region Public Variable

        public string ctin
        {
            set
            {
                _ctin = value;
            }
            get
            {
                return _ctin;
            }
        }
        public string cfs
        {
            set
            {
                _cfs = value;
            }
            get
            {
                return _cfs;
            }
        }
        public List<CreditDebitNote> nt
        {
            set
            {
                _nt = value;
            }
            get
            {
                return _nt;
            }
        }
        public string error_msg
        {
            set
            {
                _error_msg = value;
            }
            get
            {
                return _error_msg;
            }
        }
        public string error_cd
        {
            set
            {
                _error_cd = value;
            }
            get
            {
                return _error_cd;
            }
        }
        # endregion
    }
}
