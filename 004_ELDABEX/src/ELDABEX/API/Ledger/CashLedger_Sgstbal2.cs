/*
 * Keeps one set of sgst balance amounts in six doubles: Tax, Interest, Penalty, Fee, Other and
 * Total. Each property is a direct read or write of its own private field. CashLedger_ClBal holds
 * an instance in its sgstbal property. No check or rounding is applied, so negative or non-finite
 * values pass through.
 */
namespace ELDABEX.API.Ledger
{
    /// <summary>
    /// Sgst Chalan Ammount Detail Header Class
    /// </summary>
    public class CashLedger_Sgstbal2
    {
        /// <summary>
        /// With nothing assigned in the constructor, every field begins at 0.0.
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
        public CashLedger_Sgstbal2()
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

            get
            {
                return a_tot;
            }
            // The setter only overwrites a_tot. Total = 40 is kept even when Tax, Interest,
            // Penalty, Fee and Other are all 0, since nothing ties Total to the other five.
            set
            {
                a_tot = value;
            }
        }
    }
}
