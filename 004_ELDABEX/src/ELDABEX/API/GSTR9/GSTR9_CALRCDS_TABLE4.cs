/*
 * Groups eleven nested sections and a chksum string into one object. Each property only reads or
 * writes its backing field, so nothing is built, validated or summed here. Every section field
 * starts null, so a caller must assign a section before reaching into it.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_Table4
    {
        /// <summary>
        /// chksum is a stored string and is null until set; nothing here recomputes it when a
        /// section or an amount changes.
        /// </summary>
        private string _chksum;
        /// <summary>
        /// Dereferencing b2c on a fresh instance, before it is assigned, throws
        /// NullReferenceException.
        /// </summary>
        private GSTR9_CALRCDS_B2c _b2c;
        private GSTR9_CALRCDS_B2b _b2b;
        private GSTR9_CALRCDS_Exp _exp;
        private GSTR9_CALRCDS_Sez _sez;
        private GSTR9_CALRCDS_Deemed _deemed;
        private GSTR9_CALRCDS_At _at;
        private GSTR9_CALRCDS_Rchrg _rchrg;
        private GSTR9_CALRCDS_CrNt _crNt;
        private GSTR9_CALRCDS_DrNt _drNt;
        private GSTR9_CALRCDS_AmdPos _amdPos;
        private GSTR9_CALRCDS_AmdNeg _amdNeg;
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
        public GSTR9_CALRCDS_B2c b2c
        {
            get
            {
                return this._b2c;
            }
            set
            {
                this._b2c = value;
            }
        }
        public GSTR9_CALRCDS_B2b b2b
        {
            get
            {
                return this._b2b;
            }
            set
            {
                this._b2b = value;
            }
        }
        public GSTR9_CALRCDS_Exp exp
        {
            get
            {
                return this._exp;
            }
            set
            {
                this._exp = value;
            }
        }
        public GSTR9_CALRCDS_Sez sez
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
        public GSTR9_CALRCDS_Deemed deemed
        {
            get
            {
                return this._deemed;
            }
            set
            {
                this._deemed = value;
            }
        }
        public GSTR9_CALRCDS_At at
        {
            get
            {
                return this._at;
            }
            set
            {
                this._at = value;
            }
        }
        public GSTR9_CALRCDS_Rchrg rchrg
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
        /// This property takes GSTR9_CALRCDS_CrNt, not GSTR9_CALRCDS_CrNt2, which is the type
        /// GSTR9_CALRCDS_Table5 uses for its own cr_nt.
        /// </summary>
        public GSTR9_CALRCDS_CrNt cr_nt
        {
            get
            {
                // Returns the held reference, so setting an amount on the result changes the
                // instance stored in this table, and any other holder of the same object sees the
                // change too.
                return this._crNt;
            }
            set
            {
                this._crNt = value;
            }
        }
        public GSTR9_CALRCDS_DrNt dr_nt
        {
            get
            {
                return this._drNt;
            }
            set
            {
                // Assigning null is allowed and clears the section.
                this._drNt = value;
            }
        }
        /// <summary>
        /// amd_pos and amd_neg are two separate slots; nothing here nets one against the other.
        /// </summary>
        public GSTR9_CALRCDS_AmdPos amd_pos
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
        public GSTR9_CALRCDS_AmdNeg amd_neg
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
