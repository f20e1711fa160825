/*
 * Holds one inward summary split into two itemsdata blocks, inter and intra, each with four supply
 * totals, plus an action flag, a checksum, and an error message and code. Nothing here combines
 * the two blocks, so a caller wanting a grand total has to add the matching fields of each and
 * treat a null block as zero.
 */
namespace ELDABEX.API.GSTR2
{
    public class NilRatedInward
    {
        /// <summary>
        /// Null when the inter key is absent, so reading inter.cpddr without a null check would
        /// throw a NullReferenceException.
        /// </summary>
        private itemsdata interState;
        private itemsdata intraState;
        private string actionFlag;
        private string checksum;
        private string errorMessage;
        private string errorCode;

        public NilRatedInward()
        {
        }

        public itemsdata inter
        {
            get
            {
                return this.interState;
            }
            set
            {
                this.interState = value;
            }
        }

        /// <summary>
        /// The key is "intra" exactly as written, and renaming the property changes the key. Like
        /// inter, it stays null when its key is absent.
        /// </summary>
        public itemsdata intra
        {
            get
            {
                return this.intraState;
            }
            set
            {
                this.intraState = value;
            }
        }

        /// <summary>
        /// flag and chksum belong to the summary as a whole, not to either block.
        /// </summary>
        public string flag
        {
            get
            {
                return this.actionFlag;
            }
            set
            {
                this.actionFlag = value;
            }
        }

        public string chksum
        {
            get
            {
                return this.checksum;
            }
            set
            {
                this.checksum = value;
            }
        }

        public string error_msg
        {
            get
            {
                return this.errorMessage;
            }
            set
            {
                this.errorMessage = value;
            }
        }

        public string error_cd
        {
            get
            {
                return this.errorCode;
            }
            set
            {
                this.errorCode = value;
            }
        }
    }
}
