/*
 * Bundles a balance result: an error message and code, a description, four nested balance objects
 * (igstbal, cgstbal, sgstbal and cessbal) and the figure tot_rng_bal. Every member is a plain
 * get/set pair over a private field, with no logic between them. Error details and amounts sit on
 * the same object, and the class itself does not mark which of them a given instance carries.
 */
using System;

namespace ELDABEX.API.Ledger
{
    /// <summary>
    /// Liability Balance Object Class
    /// </summary>
    public class CashLedger_ClBal
    {
        /// <summary>
        /// The three string fields default to null, not an empty string, when they are never set.
        /// </summary>
        private string a_error_msg;
        private string a_error_cd;
        private string a_desc;
        /// <summary>
        /// These four reference fields start as null. Reading igstbal.Tax on a fresh object throws
        /// NullReferenceException until a CashLedger_Igstbal2 is assigned.
        /// </summary>
        private CashLedger_Igstbal2 a_igstbal;
        private CashLedger_Cgstbal2 a_cgstbal;
        private CashLedger_Sgstbal2 a_sgstbal;
        private CashLedger_Cessbal2 a_cessbal;
        /// <summary>
        /// tot_rng_bal is a separately stored value, not derived from the Total of the four nested
        /// objects. If each nested Total is 10, it still reads 0 unless it is set.
        /// </summary>
        private double a_tot_rng_bal;
        /// <summary>
        /// error_msg Aaribule
        /// </summary>
        public string error_msg
        {
            get
            {
                return a_error_msg;
            }
            set
            {
                a_error_msg = value;
            }
        }
        /// <summary>
        /// error_cd Aaribule
        /// </summary>
        public string error_cd
        {
            get
            {
                return a_error_cd;
            }
            set
            {
                a_error_cd = value;
            }
        }
        /// <summary>
        /// desc Aaribule
        /// </summary>
        public string desc
        {
            get
            {
                return a_desc;
            }
            set
            {
                a_desc = value;
            }
        }
        /// <summary>
        /// igst Aaribule
        /// </summary>
        public CashLedger_Igstbal2 igstbal
        {

            get
            {
                return a_igstbal;
            }
            set
            {
                a_igstbal = value;
            }
        }
        /// <summary>
        /// cgst Aaribule
        /// </summary>
         public CashLedger_Cgstbal2 cgstbal
        {

            get
            {
                return a_cgstbal;
            }
            set
            {
                a_cgstbal = value;
            }
        }
        /// <summary>
        /// sgst Aaribule
        /// </summary>
         public CashLedger_Sgstbal2 sgstbal
        {

            get
            {
                return a_sgstbal;
            }
            set
            {
                a_sgstbal = value;
            }
        }
        /// <summary>
        /// cess Aaribule
        /// </summary>
        public CashLedger_Cessbal2 cessbal
        {

            get
            {
                return a_cessbal;
            }
            set
            {
                a_cessbal = value;
            }
        }
        /// <summary>
        /// tot_rng_bal Amount Aaribule
        /// </summary>
        public double tot_rng_bal
        {
            get
            {
                return a_tot_rng_bal;
            }
            set
            {
                a_tot_rng_bal = value;
            }
        }
    }
}
