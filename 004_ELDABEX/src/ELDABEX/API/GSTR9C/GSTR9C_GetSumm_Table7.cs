namespace ELDABEX.API.GSTR9C
{
    /// <summary>
    /// Summary of the taxable turnover reconciliation table. Amounts are a mix of double and int.
    /// </summary>
    public class GSTR9C_GetSumm_Table7
    {
        //"table7": { "annul_turn_adj": 0, "othr_turnovr": 0, "zero_sup": 0, "rev_sup": 0, "tax_turn_annul": 0, "tax_turn_adj": 0, "unrec_tax_turn": 0 },

        private int _annulTurnAdj;

        private double _othrTurnovr;

        private double _zeroSup;

        private double _revSup;

        /// <summary>
        /// These three are int, so they are limited to 2,147,483,647 and whole numbers.
        /// tax_turn_annul is double in the table 7 mapping class.
        /// </summary>
        private int _taxTurnAnnul;

        private int _taxTurnAdj;

        private int _unrecTaxTurn;

        public GSTR9C_GetSumm_Table7()
        {
        }

        public int annul_turn_adj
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
        /// Int here, double in the table 7 mapping class.
        /// </summary>
        public int tax_turn_annul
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

        public int tax_turn_adj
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
        /// Int; holds the unreconciled taxable turnover.
        /// </summary>
        public int unrec_tax_turn
        {
            get
            {
                return this._unrecTaxTurn;
            }
            set
            {
                this._unrecTaxTurn = value;
            }
        }
    }
}
