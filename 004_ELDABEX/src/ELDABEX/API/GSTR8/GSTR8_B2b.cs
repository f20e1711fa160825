/*
 * Models a three-level nesting. A GSTR8_B2b entry carries the error_msg, error_cd and ctin strings
 * plus a list of GSTR8_Inv. Each GSTR8_Inv holds a list of GSTR8_Itm, and each GSTR8_Itm wraps one
 * GSTR8_ItmDet through itm_det. None of the classes computes or validates anything; every property
 * simply reads or writes its backing field. Reaching a figure such as txval means walking b2b,
 * then inv, then itms, then itm_det, and any step can be null because no constructor fills the
 * references.
 */
using ELDABEX.API.GSTR8;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR8
{
    public class GSTR8_B2b
    {
        #region private variables declaration
        private string _error_msg;

        private string _error_cd;

        private string _ctin;

        /// <summary>
        /// inv is null until a list is assigned, so a GSTR8_B2b with no invoices set has no list at
        /// all rather than an empty one.
        /// </summary>
        private List<GSTR8_Inv> _inv;
        #endregion

        public string error_msg
        {
            get { return _error_msg; }
            set { _error_msg = value; }
        }
        public string error_cd
        {
            get { return _error_cd; }
            set { _error_cd = value; }
        }
        public string ctin
        {
            get { return _ctin; }
            set { _ctin = value; }
        }
        public List<GSTR8_Inv> inv
        {
            get { return _inv; }
            set { _inv = value; }
        }
    }

    public class GSTR8_Inv
    {
        #region private variables declaration
        private string _inum;

        private string _idt;

        private string _mid;

        private string _rtin;

        /// <summary>
        /// val is an int, so it holds whole numbers only, and an unset val reads as 0. A value with
        /// a fractional part needs an explicit conversion before it can be stored here.
        /// </summary>
        private int _val;

        private string _pos;

        private List<GSTR8_Itm> _itms;
        #endregion


        public string inum
        {
            get { return _inum; }
            set { _inum = value; }
        }
        public string idt
        {
            get { return _idt; }
            set { _idt = value; }
        }
        public string mid
        {
            get { return _mid; }
            set { _mid = value; }
        }
        public string rtin
        {
            get { return _rtin; }
            set { _rtin = value; }
        }
        public int val
        {
            get { return _val; }
            set { _val = value; }
        }
        public string pos
        {
            get { return _pos; }
            set { _pos = value; }
        }
        public List<GSTR8_Itm> itms
        {
            get { return _itms; }
            set { _itms = value; }
        }
    }

    public class GSTR8_Itm
    {
        #region private variables declaration
        /// <summary>
        /// num is an int defaulting to 0, so an item whose num was never set cannot be told apart
        /// from one set to 0.
        /// </summary>
        private int _num;
        /// <summary>
        /// itm_det holds a single GSTR8_ItmDet, not a list, so each GSTR8_Itm carries one detail
        /// object or null.
        /// </summary>
        private GSTR8_ItmDet _itm_det;
        #endregion

        public int num
        {
            get { return _num; }
            set { _num = value; }
        }
        public GSTR8_ItmDet itm_det
        {
            get { return _itm_det; }
            set { _itm_det = value; }
        }
    }

    public class GSTR8_ItmDet
    {
        #region private variables declaration
        private string _ty;
        private string _hsn_sc;
        private int _txval;
        private int _irt;
        /// <summary>
        /// _iamt is the only double among the amount and rate fields of GSTR8_ItmDet; the rest are
        /// int. A value like 18.5 is kept as is in iamt, but putting it in txval or camt takes an
        /// explicit cast that the caller must write.
        /// </summary>
        private double _iamt;
        private int _crt;
        private int _camt;
        private int _srt;
        private int _samt;
        private int _csrt;
        private int _csamt;
        #endregion

        public string ty
        {
            get { return _ty; }
            set { _ty = value; }
        }
        public string hsn_sc
        {
            get { return _hsn_sc; }
            set { _hsn_sc = value; }
        }
        public int txval
        {
            get { return _txval; }
            set { _txval = value; }
        }
        public int irt
        {
            get { return _irt; }
            set { _irt = value; }
        }
        public double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }
        public int crt
        {
            get { return _crt; }
            set { _crt = value; }
        }
        public int camt
        {
            get { return _camt; }
            set { _camt = value; }
        }
        public int srt
        {
            get { return _srt; }
            set { _srt = value; }
        }
        public int samt
        {
            get { return _samt; }
            set { _samt = value; }
        }
        public int csrt
        {
            get { return _csrt; }
            set { _csrt = value; }
        }
        public int csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
    }
}
