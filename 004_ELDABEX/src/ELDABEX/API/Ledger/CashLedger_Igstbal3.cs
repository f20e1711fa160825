/*
 * Stores one group of igst balance amounts of the bal3 kind in six doubles: Tax, Interest,
 * Penalty, Fee, Other and Total. Each is a straight pass-through to a private field. CashLedger_Tr
 * keeps one in igstbal, apart from the CashLedger_Igst in igst. Values are stored exactly as
 * assigned, without range checks.
 */
namespace ELDABEX.API.Ledger
{
    /// <summary>
    /// Igstbal3 Class
    /// </summary>
    public class CashLedger_Igstbal3
    {
        /// <summary>
        /// Since the constructor is empty, every field holds 0.0 until its setter is called.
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
        public CashLedger_Igstbal3()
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
            // Setting Total does not compare it with the other five. Total = 50 with Tax = 30 and
            // Fee = 5 is kept unchanged, so consistency rests with the caller.
            set
            {
                a_tot = value;
            }
        }
    }
}
