/*
 * Holds four supply totals for one of NilRatedInward's inter or intra blocks. The properties use
 * short lowercase names with no attributes, so those names are the keys.
 */
namespace ELDABEX.API.GSTR2
{
    public class itemsdata
    {
        /// <summary>
        /// Each total is a double that reads 0 when unset, and nothing sums the four, so a block
        /// with cpddr 100 and nilsply 50 has no combined 150 stored anywhere here.
        /// </summary>
        private double compositionSupply;
        private double exemptSupply;
        private double nonGstSupply;
        private double nilRatedSupply;

        public itemsdata()
        {
        }

        public double cpddr
        {
            get
            {
                return this.compositionSupply;
            }
            set
            {
                this.compositionSupply = value;
            }
        }

        public double exptdsply
        {
            get
            {
                return this.exemptSupply;
            }
            set
            {
                this.exemptSupply = value;
            }
        }

        public double ngsply
        {
            get
            {
                return this.nonGstSupply;
            }
            set
            {
                this.nonGstSupply = value;
            }
        }

        public double nilsply
        {
            get
            {
                return this.nilRatedSupply;
            }
            set
            {
                this.nilRatedSupply = value;
            }
        }
    }
}
