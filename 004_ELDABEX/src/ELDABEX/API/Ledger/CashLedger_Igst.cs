/*
 * Holds one set of igst amounts as six doubles: Tax, Interest, Penalty, Fee, Other and Total. Each
 * property reads or writes only its own private field. CashLedger_Tr carries one in its igst
 * property. Assignments are not checked or rounded, so negative and non-finite values are kept.
 */
namespace ELDABEX.API.Ledger
{
    /// <summary>
    /// Igst Chalan Ammount Detail Header Class
    /// </summary>
    public class CashLedger_Igst
    {
        /// <summary>
        /// No constructor logic runs, so all six fields start at 0.0.
        /// </summary>
        private double a_tx;
        private double a_intr;
        private double a_pen;
        private double a_fee;
        private double a_oth;
        private double a_tot;
        /// <summary>
        /// Class construsctor
        /// </summary>
        public CashLedger_Igst()
        {
        }
            /// <summary>
            /// Tax Aaribule
            /// </summary>
            public double Tax
        {

            get
            {
                return a_tx;
            }
            set
            {
                a_tx = value;
            }
        }

        /// <summary>
        /// Interest Aaribule
        /// </summary>
        public double Interest
        {

            get
            {
                return a_intr;
            }
            set
            {
                a_intr = value;
            }
        }
        /// <summary>
        /// Penalty Aaribule
        /// </summary>
        public double Penalty
        {
            get
            {
                return a_pen;
            }
            set
            {
                a_pen = value;
            }
        }
        /// <summary>
        /// Fee Aaribule
        /// </summary>
        public double Fee
        {

            get
            {
                return a_fee;
            }
            set
            {
                a_fee = value;
            }
        }
        /// <summary>
        /// Other Aaribule
        /// </summary>
        public double Other
        {

            get
            {
                return a_oth;
            }
            set
            {
                a_oth = value;
            }
        }
        /// <summary>
        /// Total Aaribule
        /// </summary>
        public double Total
        {

            // The getter hands back a_tot as last set; it is never the sum of the other fields.
            // With Interest = 4 and Penalty = 6 set alone, Total stays 0.
            get
            {
                return a_tot;
            }
            set
            {
                a_tot = value;
            }
        }
    }
}
