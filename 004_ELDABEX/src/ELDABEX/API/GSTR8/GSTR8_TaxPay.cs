/*
 * Groups four tax heads, each a six-amount object: SgstLiability, CgstLiability, GSTR8_Cess and
 * GSTR8_Igst, exposed as Sgst, Cgst, Cess and Igst.
 */
namespace ELDABEX.API.GSTR8
{
    public class GSTR8_TaxPay
    {

        /// <summary>
        /// All four fields are references that start null, so a new GSTR8_TaxPay has no head
        /// objects; reading Cgst.Tax before Cgst is assigned throws NullReferenceException.
        /// </summary>
        private SgstLiability sgstField;

        private CgstLiability cgstField;

        private GSTR8_Cess cessField;

        private GSTR8_Igst igstField;

        public SgstLiability Sgst
        {
            get
            {
                return this.sgstField;
            }
            set
            {
                this.sgstField = value;
            }
        }

        public CgstLiability Cgst
        {
            get
            {
                return this.cgstField;
            }
            set
            {
                this.cgstField = value;
            }
        }

        public GSTR8_Cess Cess
        {
            get
            {
                return this.cessField;
            }
            set
            {
                this.cessField = value;
            }
        }

        public GSTR8_Igst Igst
        {
            get
            {
                return this.igstField;
            }
            set
            {
                this.igstField = value;
            }
        }
    }
}
