/*
 * Holds one GSTR8Total record as plain fields behind get/set properties, with no logic, checks or
 * defaults of its own. Four strings sit beside ten lists, and each list is typed by a class from
 * this namespace, such as GSTR8_B2b or TcsDetail. Each setter stores the reference it is given. A
 * list assigned here is therefore the caller's own list, and later changes to it show through the
 * getter.
 */
using ELDABEX.API.GSTR8;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR8
{
    public partial class GSTR8Total
    {
        #region private variables declaration
        private string _gstin;
        private string _fp;
        private string _ret_period;
        private string _chksum;
        /// <summary>
        /// Each list field starts as null, not as an empty list. Code that reads b2b through tcsa
        /// must check for null before iterating.
        /// </summary>
        private List<GSTR8_B2b> _b2b;
        private List<GSTR8_B2ba> _b2ba;
        private List<GSTR8_B2c> _b2c;
        private List<GSTR8_B2ca> _b2ca;
        private List<GSTR8_Cdnr> _cdnr;
        private List<GSTR8_Cdnra> _cdnra;
        private List<GSTR8_Cdnur> _cdnur;
        /// <summary>
        /// cdnura uses CreditDebitNoteUnregistered, while cdnur just above it uses GSTR8_Cdnur. The
        /// two lists take different element types and cannot be assigned to each other.
        /// </summary>
        private List<CreditDebitNoteUnregistered> _cdnura;
        private List<TcsDetail> _tcs;
        private List<TcsAmendment> _tcsa;
        #endregion

        public string gstin
        {
            get { return _gstin; }
            set { _gstin = value; }
        }
        public string fp
        {
            get { return _fp; }
            set { _fp = value; }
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
        /// <summary>
        /// The getter returns the stored list itself, so calling b2b.Add on the result changes this
        /// record without going through the setter.
        /// </summary>
        public List<GSTR8_B2b> b2b
        {
            get { return _b2b; }
            set { _b2b = value; }
        }
        public List<GSTR8_B2ba> b2ba
        {
            get { return _b2ba; }
            set { _b2ba = value; }
        }
        public List<GSTR8_B2c> b2c
        {
            get { return _b2c; }
            set { _b2c = value; }
        }
        public List<GSTR8_B2ca> b2ca
        {
            get { return _b2ca; }
            set { _b2ca = value; }
        }
        public List<GSTR8_Cdnr> cdnr
        {
            get { return _cdnr; }
            set { _cdnr = value; }
        }
        public List<GSTR8_Cdnra> cdnra
        {
            get { return _cdnra; }
            set { _cdnra = value; }
        }
        public List<GSTR8_Cdnur> cdnur
        {
            get { return _cdnur; }
            set { _cdnur = value; }
        }
        public List<CreditDebitNoteUnregistered> cdnura
        {
            get { return _cdnura; }
            set { _cdnura = value; }
        }
        public List<TcsDetail> tcs
        {
            get { return _tcs; }
            set { _tcs = value; }
        }
        public List<TcsAmendment> tcsa
        {
            get { return _tcsa; }
            set { _tcsa = value; }
        }
    }
}
