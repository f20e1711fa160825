/*
 * Holds one tax liability entry: a checksum, the place of supply, the supply type, a list of
 * TxliItm lines, an action flag, and an error message and code. Like the other GSTR2 sections it
 * is a flat property bag with no attributes, so its lowercase names are the keys, and the empty
 * constructor leaves every reference null.
 */
namespace ELDABEX.API.GSTR2
{
    using System.Collections.Generic;

    public class TaxLiability
    {
        private string checksum;
        private string placeOfSupply;
        private string supplyType;
        /// <summary>
        /// Null until assigned; TxliItm is its own line type and is not shared with the invoice or
        /// note classes.
        /// </summary>
        private List<TxliItm> items;
        private string actionFlag;
        private string errorMessage;
        private string errorCode;

        public TaxLiability()
        {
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

        /// <summary>
        /// pos and sply_ty are free strings, and nothing here checks the place of supply against
        /// the supply type.
        /// </summary>
        public string pos
        {
            get
            {
                return this.placeOfSupply;
            }
            set
            {
                this.placeOfSupply = value;
            }
        }

        public string sply_ty
        {
            get
            {
                return this.supplyType;
            }
            set
            {
                this.supplyType = value;
            }
        }

        public List<TxliItm> itms
        {
            get
            {
                return this.items;
            }
            set
            {
                this.items = value;
            }
        }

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
