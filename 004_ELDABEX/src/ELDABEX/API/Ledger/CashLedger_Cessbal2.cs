/*
 * Keeps one set of cess balance amounts in six doubles: Tax, Interest, Penalty, Fee, Other and
 * Total. Each getter returns its own private field and each setter overwrites it. CashLedger_ClBal
 * holds an instance in its cessbal property. No value is checked, so negative or non-finite
 * numbers pass through unchanged.
 */
namespace ELDABEX.API.Ledger
{
    /// <summary>
    /// Cess Chalan Ammount Detail Header Class
    /// </summary>
    public class CashLedger_Cessbal2
    {
        /// <summary>
        /// With an empty constructor, every field holds the double default of 0.0 until a setter
        /// writes it.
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
        public CashLedger_Cessbal2()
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

            // The getter returns whatever was last assigned, and Total is never recomputed from
            // the other amounts. With only Fee = 20 and Other = 30 set, it still reads 0.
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
