/*
 * Groups ten nested amount records and a chksum string into one object, using ZeroRtd, Sez2,
 * Rchrg2, Exmt, Nil, NonGst, CrNt2, DrNt2, AmdPos2 and AmdNeg2. Each property only stores or
 * returns its field, so no totals are derived here.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_Table5
    {
        /// <summary>
        /// chksum is kept as given and is null by default; it is not derived from the sections
        /// below, so changing an amount leaves it untouched.
        /// </summary>
        private string _chksum;
        /// <summary>
        /// Every section starts null: reading zero_rtd.txval on a new instance throws
        /// NullReferenceException until a GSTR9_CALRCDS_ZeroRtd is assigned.
        /// </summary>
        private GSTR9_CALRCDS_ZeroRtd _zeroRtd;
        private GSTR9_CALRCDS_Sez2 _sez;
        private GSTR9_CALRCDS_Rchrg2 _rchrg;
        private GSTR9_CALRCDS_Exmt _exmt;
        private GSTR9_CALRCDS_Nil _nil;
        private GSTR9_CALRCDS_NonGst _nonGst;
        private GSTR9_CALRCDS_CrNt2 _crNt;
        private GSTR9_CALRCDS_DrNt2 _drNt;
        private GSTR9_CALRCDS_AmdPos2 _amdPos;
        private GSTR9_CALRCDS_AmdNeg2 _amdNeg;
        public string chksum
        {
            get
            {
                return this._chksum;
            }
            set
            {
                this._chksum = value;
            }
        }
        public GSTR9_CALRCDS_ZeroRtd zero_rtd
        {
            get
            {
                return this._zeroRtd;
            }
            set
            {
                this._zeroRtd = value;
            }
        }
        /// <summary>
        /// The property name sez matches the one in GSTR9_CALRCDS_Table4, but the type here is
        /// GSTR9_CALRCDS_Sez2, which carries only txval.
        /// </summary>
        public GSTR9_CALRCDS_Sez2 sez
        {
            get
            {
                return this._sez;
            }
            set
            {
                this._sez = value;
            }
        }
        public GSTR9_CALRCDS_Rchrg2 rchrg
        {
            get
            {
                return this._rchrg;
            }
            set
            {
                this._rchrg = value;
            }
        }
        /// <summary>
        /// exmt, nil and non_gst each hold a single txval, so they carry no iamt, camt, samt or
        /// csamt.
        /// </summary>
        public GSTR9_CALRCDS_Exmt exmt
        {
            get
            {
                return this._exmt;
            }
            set
            {
                this._exmt = value;
            }
        }
        public GSTR9_CALRCDS_Nil nil
        {
            get
            {
                return this._nil;
            }
            set
            {
                this._nil = value;
            }
        }
        public GSTR9_CALRCDS_NonGst non_gst
        {
            get
            {
                return this._nonGst;
            }
            set
            {
                this._nonGst = value;
            }
        }
        public GSTR9_CALRCDS_CrNt2 cr_nt
        {
            get
            {
                // Returns the stored reference, so writing cr_nt.iamt through it changes the
                // object held here rather than a copy.
                return this._crNt;
            }
            set
            {
                this._crNt = value;
            }
        }
        public GSTR9_CALRCDS_DrNt2 dr_nt
        {
            get
            {
                return this._drNt;
            }
            set
            {
                this._drNt = value;
            }
        }
        public GSTR9_CALRCDS_AmdPos2 amd_pos
        {
            get
            {
                return this._amdPos;
            }
            set
            {
                this._amdPos = value;
            }
        }
        public GSTR9_CALRCDS_AmdNeg2 amd_neg
        {
            get
            {
                return this._amdNeg;
            }
            set
            {
                this._amdNeg = value;
            }
        }
    }
}
