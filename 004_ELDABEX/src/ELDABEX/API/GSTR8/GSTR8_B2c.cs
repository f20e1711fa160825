/*
 * Holds one GSTR8_B2c record as flat fields. These are error_msg and error_cd, strings such as
 * imon, mid, ctin and pos, and the ty, hsn_sc, rate and amount fields that GSTR8_B2b keeps two
 * levels down in GSTR8_ItmDet. There is no nested list and no logic; each property reads or writes
 * its own field.
 */
using ELDABEX.API.GSTR8;

namespace ELDABEX.API.GSTR8
{
    public class GSTR8_B2c
    {
        #region private variables declaration
        private string _error_msg;

        private string _error_cd;

        /// <summary>
        /// num sits at the record level here, whereas GSTR8_B2b places it on each GSTR8_Itm. One
        /// GSTR8_B2c therefore carries a single num alongside one set of amounts.
        /// </summary>
        private int _num;

        /// <summary>
        /// imon, like the other string fields, is stored as given, with no format check on
        /// assignment.
        /// </summary>
        private string _imon;

        private string _mid;

        private string _ctin;

        private string _pos;

        private string _ty;

        private string _hsn_sc;

        /// <summary>
        /// Every rate and amount field in this class, iamt included, is an int defaulting to 0. An
        /// unset field reads as 0, not as missing, and fractional values need an explicit cast
        /// before they can be stored.
        /// </summary>
        private int _txval;

        private int _irt;

        private int _iamt;

        private int _crt;

        private int _camt;

        private int _srt;

        private int _samt;

        private int _csrt;

        private int _csamt;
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
        public int num
        {
            get { return _num; }
            set { _num = value; }
        }
        public string imon
        {
            get { return _imon; }
            set { _imon = value; }
        }
        public string mid
        {
            get { return _mid; }
            set { _mid = value; }
        }
        public string ctin
        {
            get { return _ctin; }
            set { _ctin = value; }
        }
        public string pos
        {
            get { return _pos; }
            set { _pos = value; }
        }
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
