/*
 * Holds eighteen double amounts for a turnover summary table, each exposed under its snake_case
 * key through a plain get/set over a private field. The class computes nothing. No amount is
 * derived from the others, so a caller must supply every value, including unrec_turnovr. Nothing
 * validates sign, range or NaN, and every property reads 0 until set.
 */
namespace ELDABEX.API.GSTR9C
{
    public class GSTR9C_GetSumm_Table5
    {
        //"table5": { "turnovr": 0, "unbil_rev_beg": 0, "unadj_adv_end": 0, "dmd_sup": 0, "crd_nts_issued": 0, "trd_dis": 0, "turnovr_apr_jun": 0, "unbil_rev_end": 0, "unadj_adv_beg": 0, "crd_note_acc": 0, "adj_dta": 0, "turnovr_comp": 0, "adj_turn_sec": 0, "adj_turn_fef": 0, "adj_turn_othrsn": 0, "annul_turn_adj": 0, "annul_turn_decl": 0, "unrec_turnovr": 0 }

        private double _turnovr;

        private double _unbilRevBeg;

        private double _unadjAdvEnd;

        private double _dmdSup;

        private double _crdNtsIssued;

        private double _trdDis;

        private double _turnovrAprJun;

        private double _unbilRevEnd;

        private double _unadjAdvBeg;

        private double _crdNoteAcc;

        private double _adjDta;

        private double _turnovrComp;

        private double _adjTurnSec;

        private double _adjTurnFef;

        private double _adjTurnOthrsn;

        private double _annulTurnAdj;

        private double _annulTurnDecl;

        private double _unrecTurnovr;

        public GSTR9C_GetSumm_Table5()
        {
        }

        /// <summary>
        /// Stores the value as given with no rounding, so a figure computed as 0.1 + 0.2 is kept as
        /// 0.30000000000000004.
        /// </summary>
        public double turnovr
        {
            get
            {
                return this._turnovr;
            }
            set
            {
                this._turnovr = value;
            }
        }

        /// <summary>
        /// unbil_rev_beg and unbil_rev_end are separate fields with no link between them. Setting
        /// one leaves the other unchanged.
        /// </summary>
        public double unbil_rev_beg
        {
            get
            {
                return this._unbilRevBeg;
            }
            set
            {
                this._unbilRevBeg = value;
            }
        }

        /// <summary>
        /// unadj_adv_end and unadj_adv_beg are likewise independent. Their declaration order has no
        /// effect on behaviour.
        /// </summary>
        public double unadj_adv_end
        {
            get
            {
                return this._unadjAdvEnd;
            }
            set
            {
                this._unadjAdvEnd = value;
            }
        }

        public double dmd_sup
        {
            get
            {
                return this._dmdSup;
            }
            set
            {
                this._dmdSup = value;
            }
        }

        public double crd_nts_issued
        {
            get
            {
                return this._crdNtsIssued;
            }
            set
            {
                this._crdNtsIssued = value;
            }
        }

        public double trd_dis
        {
            get
            {
                return this._trdDis;
            }
            set
            {
                this._trdDis = value;
            }
        }

        /// <summary>
        /// turnovr_apr_jun is an independent field. Nothing here adds it to turnovr or subtracts
        /// it.
        /// </summary>
        public double turnovr_apr_jun
        {
            get
            {
                return this._turnovrAprJun;
            }
            set
            {
                this._turnovrAprJun = value;
            }
        }

        public double unbil_rev_end
        {
            get
            {
                return this._unbilRevEnd;
            }
            set
            {
                this._unbilRevEnd = value;
            }
        }

        public double unadj_adv_beg
        {
            get
            {
                return this._unadjAdvBeg;
            }
            set
            {
                this._unadjAdvBeg = value;
            }
        }

        public double crd_note_acc
        {
            get
            {
                return this._crdNoteAcc;
            }
            set
            {
                this._crdNoteAcc = value;
            }
        }

        public double adj_dta
        {
            get
            {
                return this._adjDta;
            }
            set
            {
                this._adjDta = value;
            }
        }

        /// <summary>
        /// Like every amount here, this is a double. It accepts fractional values and, unlike the
        /// long-based four-amount types, needs no cast.
        /// </summary>
        public double turnovr_comp
        {
            get
            {
                return this._turnovrComp;
            }
            set
            {
                this._turnovrComp = value;
            }
        }

        public double adj_turn_sec
        {
            get
            {
                return this._adjTurnSec;
            }
            set
            {
                this._adjTurnSec = value;
            }
        }

        public double adj_turn_fef
        {
            get
            {
                return this._adjTurnFef;
            }
            set
            {
                this._adjTurnFef = value;
            }
        }

        public double adj_turn_othrsn
        {
            get
            {
                return this._adjTurnOthrsn;
            }
            set
            {
                this._adjTurnOthrsn = value;
            }
        }

        /// <summary>
        /// annul_turn_adj is also stored, under the same name, in GSTR9C_GetSumm_Table7. The two
        /// classes do not share the value, so each must be set separately.
        /// </summary>
        public double annul_turn_adj
        {
            get
            {
                return this._annulTurnAdj;
            }
            set
            {
                this._annulTurnAdj = value;
            }
        }

        /// <summary>
        /// Has the same key and type as the single property of GSTR9C_9To9c_Table5, but the classes
        /// are unrelated. Copying between them is a manual assignment.
        /// </summary>
        public double annul_turn_decl
        {
            get
            {
                return this._annulTurnDecl;
            }
            set
            {
                this._annulTurnDecl = value;
            }
        }

        /// <summary>
        /// Unset reads as 0.
        /// </summary>
        public double unrec_turnovr
        {
            get
            {
                return this._unrecTurnovr;
            }
            // The setter stores the value without comparing it to the other fields, so an
            // inconsistent unreconciled figure is kept as is. Any reconciliation must happen
            // before assignment.
            set
            {
                this._unrecTurnovr = value;
            }
        }
    }
}
