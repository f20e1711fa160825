/*
 * Pairs one item number with its item_details amounts (key itm_det) and its itc_details credit
 * figures (key itc). CdnInv holds lists of these.
 */
namespace ELDABEX.API.GSTR2
{
    using Newtonsoft.Json;

    public class GSTR2items
    {
        /// <summary>
        /// num is an int with no attribute, so it reads 0 when absent and its key is its own name.
        /// </summary>
        private int number;
        private itc_details itcDetails;
        private item_details itemDetails;

        public GSTR2items()
        {
        }

        public int num
        {
            get
            {
                return this.number;
            }
            set
            {
                this.number = value;
            }
        }

        [JsonProperty("itc")]
        public itc_details ItcDetails
        {
            get
            {
                return this.itcDetails;
            }
            set
            {
                this.itcDetails = value;
            }
        }

        [JsonProperty("itm_det")]
        public item_details ItemDetails
        {
            get
            {
                return this.itemDetails;
            }
            set
            {
                this.itemDetails = value;
            }
        }
    }
}
