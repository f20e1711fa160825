/*
 * Mirrors the nesting of GSTR8_B2b with its own types. GSTR8_B2ba holds the error fields, ctin and
 * a list of GSTR8_Inv2. Each GSTR8_Inv2 lists GSTR8_Itm2 entries, and each GSTR8_Itm2 wraps one
 * GSTR8_ItmDet2. GSTR8_Inv2 repeats every field of GSTR8_Inv and adds octin, oinum and oidt ahead
 * of them. The classes hold data only, and properties pass values straight to and from private
 * fields.
 */
using ELDABEX.API.GSTR8;
using System.Collections.Generic;

namespace ELDABEX.API.GSTR8
{
    public class GSTR8_B2ba
    {
        #region private variables declaration
        private string _error_msg;

        private string _error_cd;

        private string _ctin;

        /// <summary>
        /// The list is typed GSTR8_Inv2, so a List&lt;GSTR8_Inv&gt; taken from a GSTR8_B2b cannot
        /// be assigned here directly. Converting means copying each field into new GSTR8_Inv2
        /// objects, then filling octin, oinum and oidt separately.
        /// </summary>
        private List<GSTR8_Inv2> _inv;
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
        public List<GSTR8_Inv2> inv
        {
            get { return _inv; }
            set { _inv = value; }
        }
    }
    public class GSTR8_Inv2
    {
        #region private variables declaration
        /// <summary>
        /// octin, oinum and oidt are plain strings with no link to the ctin of the parent
        /// GSTR8_B2ba or to inum and idt in this class. Nothing keeps them in step, so a caller
        /// that changes one value must update any related value itself.
        /// </summary>
        private string _octin;

        private string _oinum;

        private string _oidt;

        private string _inum;

        /// <summary>
        /// idt and oidt are strings, so no date or other format is checked when they are set.
        /// </summary>
        private string _idt;

        private string _mid;

        private string _rtin;

        private int _val;

        private string _pos;

        private List<GSTR8_Itm2> _itms;
        #endregion

        public string octin
        {
            get { return _octin; }
            set { _octin = value; }
        }
        public string oinum
        {
            get { return _oinum; }
            set { _oinum = value; }
        }
        public string oidt
        {
            get { return _oidt; }
            set { _oidt = value; }
        }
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
        public List<GSTR8_Itm2> itms
        {
            get { return _itms; }
            set { _itms = value; }
        }
    }

    public class GSTR8_Itm2
    {
        #region private variables declaration
        private int _num;
        /// <summary>
        /// itm_det is typed GSTR8_ItmDet2, so a GSTR8_ItmDet taken from a GSTR8_Itm cannot be
        /// reused here without copying its fields one by one.
        /// </summary>
        private GSTR8_ItmDet2 _itm_det;
        #endregion

        public int num
        {
            get { return _num; }
            set { _num = value; }
        }
        public GSTR8_ItmDet2 itm_det
        {
            get { return _itm_det; }
            set { _itm_det = value; }
        }
    }

    public class GSTR8_ItmDet2
    {
        #region private variables declaration
        private string _ty;
        private string _hsn_sc;
        private int _txval;
        private int _irt;
        /// <summary>
        /// Here _iamt is an int, while GSTR8_ItmDet stores iamt as a double. Copying from
        /// GSTR8_ItmDet therefore needs an explicit cast, which in C# drops the fractional part, so
        /// 18.75 becomes 18.
        /// </summary>
        private int _iamt;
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
        public int iamt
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
