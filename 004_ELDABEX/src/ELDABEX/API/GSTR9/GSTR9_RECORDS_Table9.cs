/*
 * Groups a checksum string with eight nested amount records (GSTR9_RECORDS_Iamt,
 * GSTR9_RECORDS_Camt, GSTR9_RECORDS_Samt, GSTR9_RECORDS_Csamt, GSTR9_RECORDS_Intr,
 * GSTR9_RECORDS_Tee, GSTR9_RECORDS_Pen and GSTR9_RECORDS_Other3), each behind a get/set property.
 * None of the fields is initialised, so every property of a new instance is null; reading
 * table.iamt.txpyble before iamt is assigned, for example, throws NullReferenceException.
 */
using ELDABEX.API.GSTR9;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_Table9
    {
        /// <summary>
        /// Null until assigned and never recalculated here, so it does not follow edits to the
        /// nested amounts.
        /// </summary>
        private string _chksum;
        private GSTR9_RECORDS_Iamt _iamt;
        private GSTR9_RECORDS_Camt _camt;
        private GSTR9_RECORDS_Samt _samt;
        private GSTR9_RECORDS_Csamt _csamt;
        private GSTR9_RECORDS_Intr _intr;
        private GSTR9_RECORDS_Tee _tee;
        private GSTR9_RECORDS_Pen _pen;
        private GSTR9_RECORDS_Other3 _other;

        public string chksum
        {
            get
            {
                return _chksum;
            }
            set
            {
                _chksum = value;
            }
        }
        /// <summary>
        /// The four tax-type records differ in width: GSTR9_RECORDS_Iamt has five amounts,
        /// GSTR9_RECORDS_Camt and GSTR9_RECORDS_Samt have four, and GSTR9_RECORDS_Csamt has three.
        /// </summary>
        public GSTR9_RECORDS_Iamt iamt
        {
            get
            {
                return _iamt;
            }
            set
            {
                // Stores the reference itself, so the record stays shared with whoever built it,
                // and later edits to its amounts are visible through this table.
                _iamt = value;
            }
        }
        public GSTR9_RECORDS_Camt camt
        {
            get
            {
                return _camt;
            }
            set
            {
                _camt = value;
            }
        }
        public GSTR9_RECORDS_Samt samt
        {
            get
            {
                return _samt;
            }
            set
            {
                _samt = value;
            }
        }
        public GSTR9_RECORDS_Csamt csamt
        {
            get
            {
                return _csamt;
            }
            set
            {
                _csamt = value;
            }
        }
        public GSTR9_RECORDS_Intr intr
        {
            get
            {
                return _intr;
            }
            set
            {
                _intr = value;
            }
        }
        public GSTR9_RECORDS_Tee tee
        {
            get
            {
                return _tee;
            }
            set
            {
                _tee = value;
            }
        }
        public GSTR9_RECORDS_Pen pen
        {
            get
            {
                return _pen;
            }
            set
            {
                _pen = value;
            }
        }
        public GSTR9_RECORDS_Other3 other
        {
            get
            {
                return _other;
            }
            set
            {
                _other = value;
            }
        }
    }
}
