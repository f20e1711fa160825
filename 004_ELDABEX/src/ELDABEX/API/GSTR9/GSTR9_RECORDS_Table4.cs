/*
 * Groups one checksum string and fourteen nested record objects into a single mutable container,
 * each exposed through a get and set property that stores and returns the reference as given.
 * Nothing here creates, fills or checks the nested objects, or compares them with one another or
 * with the checksum. Callers build each part first and then assign it, and readers must expect any
 * of them to be null, the default for an unassigned reference.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_Table4
    {
        #region "Variables"
        /// <summary>
        /// Kept as an opaque string and never recomputed here. If nested values are edited after it
        /// is set, it no longer reflects them.
        /// </summary>
        private string _chksum;
        private GSTR9_RECORDS_B2c _b2c;
        private GSTR9_RECORDS_B2b _b2b;
        private GSTR9_RECORDS_Exp _exp;
        private GSTR9_RECORDS_Sez _sez;
        private GSTR9_RECORDS_Deemed _deemed;
        private GSTR9_RECORDS_At _at;
        private GSTR9_RECORDS_Rchrg _rchrg;
        private GSTR9_RECORDS_CrNt _crNt;
        private GSTR9_RECORDS_DbNt _dbNt;
        private GSTR9_RECORDS_AmdPos _amdPos;
        private GSTR9_RECORDS_AmdNeg _amdNeg;
        private GSTR9_RECORDS_SubTotalAG _subTotalAG;
        private GSTR9_RECORDS_SubTotalIL _subTotalIL;
        private GSTR9_RECORDS_SupAdv _supAdv;
        #endregion
        #region"Properties"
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
        /// Getters hand back the stored reference, not a copy. Changing a value on the returned
        /// object changes what this container holds, and one object assigned to two containers is
        /// shared by both.
        /// </summary>
        public GSTR9_RECORDS_B2c b2c
        {
            get
            {
                return _b2c;
            }
            set
            {
                _b2c = value;
            }
        }

        public GSTR9_RECORDS_B2b b2b
        {
            get
            {
                return _b2b;
            }
            set
            {
                _b2b = value;
            }
        }

        public GSTR9_RECORDS_Exp exp
        {
            get
            {
                return _exp;
            }
            set
            {
                _exp = value;
            }
        }

        public GSTR9_RECORDS_Sez sez
        {
            get
            {
                return _sez;
            }
            set
            {
                _sez = value;
            }
        }

        public GSTR9_RECORDS_Deemed deemed
        {
            get
            {
                return _deemed;
            }
            set
            {
                _deemed = value;
            }
        }

        public GSTR9_RECORDS_At at
        {
            get
            {
                return _at;
            }
            set
            {
                _at = value;
            }
        }

        public GSTR9_RECORDS_Rchrg rchrg
        {
            get
            {
                return _rchrg;
            }
            set
            {
                _rchrg = value;
            }
        }

        /// <summary>
        /// From here on several property names use underscores (cr_nt, db_nt, amd_pos, amd_neg,
        /// sub_totalAG, sub_totalIL, sup_adv) while their fields do not. Code that reads members by
        /// name sees the property name, so renaming a property changes that name.
        /// </summary>
        public GSTR9_RECORDS_CrNt cr_nt
        {
            get
            {
                return _crNt;
            }
            set
            {
                _crNt = value;
            }
        }

        public GSTR9_RECORDS_DbNt db_nt
        {
            get
            {
                return _dbNt;
            }
            set
            {
                _dbNt = value;
            }
        }

        public GSTR9_RECORDS_AmdPos amd_pos
        {
            get
            {
                return _amdPos;
            }
            set
            {
                _amdPos = value;
            }
        }

        public GSTR9_RECORDS_AmdNeg amd_neg
        {
            get
            {
                return _amdNeg;
            }
            set
            {
                _amdNeg = value;
            }
        }

        /// <summary>
        /// The two subtotal properties are plain stored references and are not derived from b2c,
        /// b2b or any other part. Nothing here keeps them in step when those parts change.
        /// </summary>
        public GSTR9_RECORDS_SubTotalAG sub_totalAG
        {
            get
            {
                return _subTotalAG;
            }
            set
            {
                _subTotalAG = value;
            }
        }

        public GSTR9_RECORDS_SubTotalIL sub_totalIL
        {
            get
            {
                return _subTotalIL;
            }
            set
            {
                _subTotalIL = value;
            }
        }

        public GSTR9_RECORDS_SupAdv sup_adv
        {
            get
            {
                return _supAdv;
            }
            set
            {
                _supAdv = value;
            }
        }
        #endregion
   }
}
