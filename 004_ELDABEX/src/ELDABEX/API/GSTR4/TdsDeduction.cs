/*
 * Holds one tax-deduction record as a plain mutable object: a text flag, the gstin_ded string, the
 * amount deducted and four component amounts, with no checks or arithmetic.
 */
using ELDABEX.IO;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR4
{
    public class TdsDeduction
    {
        private string flagValue;
        private string gstinDeductor;
        /// <summary>
        /// amt_ded is stored on its own: nothing compares it with iamt, camt, samt and csamt, so
        /// the parts can sum to a different figure. A new record has all five amounts at 0 and both
        /// strings null.
        /// </summary>
        private double amountDeducted;
        private double igstAmount;
        private double cgstAmount;
        private double sgstAmount;
        private double cessAmount;
        public string flag
        {
            get { return flagValue; }
            set { flagValue = value; }
        }

        public string gstin_ded
        {
            get { return gstinDeductor; }
            set { gstinDeductor = value; }
        }

        public double amt_ded
        {
            get { return amountDeducted; }
            set { amountDeducted = value; }
        }

        public double iamt
        {
            get { return igstAmount; }
            set { igstAmount = value; }
        }

        public double camt
        {
            get { return cgstAmount; }
            set { cgstAmount = value; }
        }

        public double samt
        {
            get { return sgstAmount; }
            set { sgstAmount = value; }
        }

        public double csamt
        {
            get { return cessAmount; }
            set { cessAmount = value; }
        }


    }
}
