/*
 * Stores seven double amounts for a taxable turnover table, each behind a plain get/set with no
 * validation or arithmetic. As a result, unrec_tax_turn holds whatever the caller assigns, not a
 * result computed from the other six.
 */
namespace ELDABEX.API.GSTR9C
{
    /// <summary>
    /// Summary of the taxable turnover reconciliation table.
    /// </summary>
    public class GSTR9C_GetSumm_Table7
    {
        //"table7": { "annul_turn_adj": 0, "othr_turnovr": 0, "zero_sup": 0, "rev_sup": 0, "tax_turn_annul": 0, "tax_turn_adj": 0, "unrec_tax_turn": 0 },

        private double _annulTurnAdj;

        private double _othrTurnovr;

        private double _zeroSup;

        private double _revSup;

        private double _taxTurnAnnul;

        private double _taxTurnAdj;

        private double _unrecTaxTurn;

        public GSTR9C_GetSumm_Table7()
        {
        }

        /// <summary>
        /// Shares its key with GSTR9C_GetSumm_Table5.annul_turn_adj, but the two objects hold
        /// separate values that nothing keeps in step.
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

        public double othr_turnovr
        {
            get
            {
                return this._othrTurnovr;
            }
            set
            {
                this._othrTurnovr = value;
            }
        }

        /// <summary>
        /// zero_sup and rev_sup are plain stored values. Nothing subtracts them from othr_turnovr
        /// or from any other field.
        /// </summary>
        public double zero_sup
        {
            get
            {
                return this._zeroSup;
            }
            set
            {
                this._zeroSup = value;
            }
        }

        public double rev_sup
        {
            get
            {
                return this._revSup;
            }
            set
            {
                this._revSup = value;
            }
        }

        /// <summary>
        /// Has the same key and double type as GSTR9C_9To9c_Table7.tax_turn_annul, so a value can
        /// move between them by direct assignment with no conversion.
        /// </summary>
        public double tax_turn_annul
        {
            get
            {
                return this._taxTurnAnnul;
            }
            set
            {
                this._taxTurnAnnul = value;
            }
        }

        public double tax_turn_adj
        {
            get
            {
                return this._taxTurnAdj;
            }
            set
            {
                this._taxTurnAdj = value;
            }
        }

        /// <summary>
        /// Holds the unreconciled taxable turnover.
        /// </summary>
        public double unrec_tax_turn
        {
            get
            {
                return this._unrecTaxTurn;
            }
            // Accepts negative values too, because the setter applies no range check.
            set
            {
                this._unrecTaxTurn = value;
            }
        }
    }
}
