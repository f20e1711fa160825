/*
 * Holds an opening balance: a date, a description, one balance double each for igst, cgst, sgst
 * and cess, and a total. Properties pass values straight to private fields. Newtonsoft.Json's
 * JsonProperty attribute renames only Date, which is written and read under the JSON key "dt". The
 * other properties keep their own names under the serializer's defaults.
 */
using Newtonsoft.Json;

namespace ELDABEX.API.Ledger
{
    /// <summary>
    /// ITC OPBalance OBject Class
    /// </summary>
    public class ITCLedger_OpBal
    {
        /// <summary>
        /// The date stays a string, so whatever text arrives under "dt" is stored without parsing
        /// or format checks.
        /// </summary>
        private string a_dt;
        private string a_desc;
        private double a_igstTaxBal;
        private double a_cgstTaxBal;
        private double a_sgstTaxBal;
        private double a_cessTaxBal;
        /// <summary>
        /// tot_rng_bal is not computed from the four tax balances. With igstTaxBal 40 and
        /// cgstTaxBal 60 it stays 0 unless set, and a JSON payload that omits it leaves the 0.0
        /// default.
        /// </summary>
        private double a_tot_rng_bal;
        /// <summary>
        /// Date Aaribule
        /// </summary>
        [JsonProperty("dt")]
        public string Date
        {
            get
            {
                return a_dt;
            }
            set
            {
                a_dt = value;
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
        /// igstTaxBal Amount Aaribule
        /// </summary>
        public double igstTaxBal
        {
            // Like the other balance properties, this accepts negative values and returns them
            // unchanged.
            get
            {
                return a_igstTaxBal;
            }
            set
            {
                a_igstTaxBal = value;
            }
        }
        /// <summary>
        /// cgstTaxBal Amount Aaribule
        /// </summary>
        public double cgstTaxBal
        {
            get
            {
                return a_cgstTaxBal;
            }
            set
            {
                a_cgstTaxBal = value;
            }
        }
        /// <summary>
        /// sgstTaxBal Amount Aaribule
        /// </summary>
        public double sgstTaxBal
        {
            get
            {
                return a_sgstTaxBal;
            }
            set
            {
                a_sgstTaxBal = value;
            }
        }
        /// <summary>
        /// cessTaxBal Amount Aaribule
        /// </summary>
        public double cessTaxBal
        {
            get
            {
                return a_cessTaxBal;
            }
            set
            {
                a_cessTaxBal = value;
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
