/*
 * Defines two record shapes, TcsDetail and TcsAmendment, that Newtonsoft.Json maps to and from
 * short snake_case keys; TcsAmendment adds OriginalMonth (omon), otxprd and octin. Members with a
 * JsonProperty attribute get a readable C# name while keeping the short key. The rest, such as
 * sply_ty, sply_nat, tcs_iamt, tcs_camt and tcs_samt, use the key as their own name. Neither class
 * computes anything: rates and amounts are stored side by side, and each amount holds only what
 * was set.
 */
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR8
{
    /// <summary>
    /// A new TcsDetail has Number 0, every double 0 and every string null. A JSON document missing
    /// a key leaves that member at its default, so a 0 cannot tell an absent amount from a real
    /// zero.
    /// </summary>
    public class TcsDetail
    {
        /// <summary>
        /// error_msg and error_cd are plain strings with no attribute, so their JSON keys are
        /// error_msg and error_cd. Nothing here sets them; they only carry what was deserialized or
        /// assigned.
        /// </summary>
        private string error_msgField;

        private string error_cdField;

        private int numField;

        private string txprdField;

        private string midField;

        private string ctinField;

        /// <summary>
        /// Value is a double, so a value such as 1234.56 keeps its fraction, unlike the int amounts
        /// in GSTR8_Igst and the similar classes.
        /// </summary>
        private double valField;

        /// <summary>
        /// sply_ty and sply_nat are free strings with no enum or list of allowed codes, so any
        /// text, empty or null, is accepted.
        /// </summary>
        private string sply_tyField;

        private string sply_natField;

        /// <summary>
        /// The IGST, CGST and SGST rates are doubles, so a fractional rate such as 0.5 is kept.
        /// </summary>
        private double tcs_irtField;

        /// <summary>
        /// The IGST, CGST, SGST and cess amounts are doubles, so paise are kept.
        /// </summary>
        private double tcs_iamtField;

        /// <summary>
        /// Rates and amounts are independent fields: with Value set to 1000 and TcsCgstRate set,
        /// tcs_camt still reads 0 until it is assigned, since no code multiplies them.
        /// </summary>
        private double tcs_crtField;

        private double tcs_camtField;

        private double tcs_srtField;

        private double tcs_samtField;

        private double tcs_csrtField;

        private double tcs_csamtField;


        public string error_msg
        {
            get
            {
                return this.error_msgField;
            }
            set
            {
                this.error_msgField = value;
            }
        }

        public string error_cd
        {
            get
            {
                return this.error_cdField;
            }
            set
            {
                this.error_cdField = value;
            }
        }

        /// <summary>
        /// The attribute pins the JSON key to num, so renaming the C# property leaves the key
        /// unchanged; renaming an unattributed property such as sply_ty changes its key.
        /// </summary>
        [JsonProperty("num")]
        public int Number
        {
            get
            {
                return this.numField;
            }
            set
            {
                this.numField = value;
            }
        }

        [JsonProperty("txprd")]
        public string TaxPeriod
        {
            get
            {
                return this.txprdField;
            }
            set
            {
                this.txprdField = value;
            }
        }

        /// <summary>
        /// MessageId sits after TaxPeriod here but after Value in TcsAmendment. The attribute keeps
        /// the key mid either way, and Newtonsoft matches keys by name, not by position.
        /// </summary>
        [JsonProperty("mid")]
        public string MessageId
        {
            get
            {
                return this.midField;
            }
            set
            {
                this.midField = value;
            }
        }

        [JsonProperty("ctin")]
        public string CounterpartyGstin
        {
            get
            {
                return this.ctinField;
            }
            set
            {
                this.ctinField = value;
            }
        }

        [JsonProperty("val")]
        public double Value
        {
            get
            {
                return this.valField;
            }
            set
            {
                this.valField = value;
            }
        }

        public string sply_ty
        {
            get
            {
                return this.sply_tyField;
            }
            set
            {
                this.sply_tyField = value;
            }
        }

        public string sply_nat
        {
            get
            {
                return this.sply_natField;
            }
            set
            {
                this.sply_natField = value;
            }
        }

        [JsonProperty("tcs_irt")]
        public double TcsIgstRate
        {
            get
            {
                return this.tcs_irtField;
            }
            set
            {
                this.tcs_irtField = value;
            }
        }

        /// <summary>
        /// tcs_iamt has no attribute and no readable alias, unlike TcsIgstRate just above, so its
        /// JSON key is its own name.
        /// </summary>
        public double tcs_iamt
        {
            get
            {
                return this.tcs_iamtField;
            }
            set
            {
                this.tcs_iamtField = value;
            }
        }

        [JsonProperty("tcs_crt")]
        public double TcsCgstRate
        {
            get
            {
                return this.tcs_crtField;
            }
            set
            {
                this.tcs_crtField = value;
            }
        }

        public double tcs_camt
        {
            get
            {
                return tcs_camtField;
            }
            set
            {
                this.tcs_camtField = value;
            }
        }

        [JsonProperty("tcs_srt")]
        public double TcsSgstRate
        {
            get
            {
                return this.tcs_srtField;
            }
            set
            {
                this.tcs_srtField = value;
            }
        }

        /// <summary>
        /// tcs_samt likewise keeps its raw name. The IGST, CGST and SGST amounts are therefore
        /// tcs_iamt, tcs_camt and tcs_samt, while the cess amount is TcsCessAmount, so code that
        /// reads amounts by property name must use both styles.
        /// </summary>
        public double tcs_samt
        {
            get
            {
                return this.tcs_samtField;
            }
            set
            {
                this.tcs_samtField = value;
            }
        }

        [JsonProperty("tcs_csrt")]
        public double TcsCessRate
        {
            get
            {
                return this.tcs_csrtField;
            }
            set
            {
                this.tcs_csrtField = value;
            }
        }

        [JsonProperty("tcs_csamt")]
        public double TcsCessAmount
        {
            get
            {
                return this.tcs_csamtField;
            }
            set
            {
                this.tcs_csamtField = value;
            }
        }
    }

    /// <summary>
    /// Carries every TcsDetail member except txprd and adds omon, otxprd and octin. The two classes
    /// share no base type, so turning a TcsDetail into a TcsAmendment means copying each property
    /// and filling the added fields separately.
    /// </summary>
    public class TcsAmendment
    {
        private string error_msgField;

        private string error_cdField;

        private int numField;

        /// <summary>
        /// Only omon has a readable alias, OriginalMonth; otxprd and octin keep their raw names as
        /// both property name and JSON key.
        /// </summary>
        private string omonField;

        private string otxprdField;

        /// <summary>
        /// octin sits beside ctin; both are strings and nothing compares them, so they may hold the
        /// same GSTIN or different ones.
        /// </summary>
        private string octinField;

        private string ctinField;

        private double valField;

        private string midField;

        private string sply_tyField;

        private string sply_natField;

        /// <summary>
        /// The IGST, CGST and SGST rates and amounts are doubles, and so are the cess fields.
        /// </summary>
        private double tcs_irtField;

        private double tcs_iamtField;

        private double tcs_crtField;

        private double tcs_camtField;

        private double tcs_srtField;

        private double tcs_samtField;

        private double tcs_csrtField;

        private double tcs_csamtField;

        public string error_msg
        {
            get
            {
                return this.error_msgField;
            }
            set
            {
                this.error_msgField = value;
            }
        }

        public string error_cd
        {
            get
            {
                return this.error_cdField;
            }
            set
            {
                this.error_cdField = value;
            }
        }

        [JsonProperty("num")]
        public int Number
        {
            get
            {
                return this.numField;
            }
            set
            {
                this.numField = value;
            }
        }

        [JsonProperty("omon")]
        public string OriginalMonth
        {
            get
            {
                return this.omonField;
            }
            set
            {
                this.omonField = value;
            }
        }

        public string otxprd
        {
            get
            {
                return this.otxprdField;
            }
            set
            {
                this.otxprdField = value;
            }
        }

        public string octin
        {
            get
            {
                return this.octinField;
            }
            set
            {
                this.octinField = value;
            }
        }

        [JsonProperty("ctin")]
        public string CounterpartyGstin
        {
            get
            {
                return this.ctinField;
            }
            set
            {
                this.ctinField = value;
            }
        }

        [JsonProperty("val")]
        public double Value
        {
            get
            {
                return this.valField;
            }
            set
            {
                this.valField = value;
            }
        }

        [JsonProperty("mid")]
        public string MessageId
        {
            get
            {
                return this.midField;
            }
            set
            {
                this.midField = value;
            }
        }

        public string sply_ty
        {
            get
            {
                return this.sply_tyField;
            }
            set
            {
                this.sply_tyField = value;
            }
        }

        public string sply_nat
        {
            get
            {
                return this.sply_natField;
            }
            set
            {
                this.sply_natField = value;
            }
        }

        [JsonProperty("tcs_irt")]
        public double TcsIgstRate
        {
            get
            {
                return this.tcs_irtField;
            }
            set
            {
                this.tcs_irtField = value;
            }
        }

        public double tcs_iamt
        {
            get
            {
                return this.tcs_iamtField;
            }
            set
            {
                this.tcs_iamtField = value;
            }
        }

        /// <summary>
        /// TcsCgstRate and tcs_camt are not linked: changing the rate from 2.5 to 9 leaves tcs_camt
        /// at its earlier value.
        /// </summary>
        [JsonProperty("tcs_crt")]
        public double TcsCgstRate
        {
            get
            {
                return this.tcs_crtField;
            }
            set
            {
                this.tcs_crtField = value;
            }
        }

        public double tcs_camt
        {
            get
            {
                return this.tcs_camtField;
            }
            set
            {
                this.tcs_camtField = value;
            }
        }

        [JsonProperty("tcs_srt")]
        public double TcsSgstRate
        {
            get
            {
                return this.tcs_srtField;
            }
            set
            {
                this.tcs_srtField = value;
            }
        }

        public double tcs_samt
        {
            get
            {
                return this.tcs_samtField;
            }
            set
            {
                this.tcs_samtField = value;
            }
        }

        [JsonProperty("tcs_csrt")]
        public double TcsCessRate
        {
            get
            {
                return this.tcs_csrtField;
            }
            set
            {
                this.tcs_csrtField = value;
            }
        }

        /// <summary>
        /// TcsCessAmount ends the member list. A new member with a new JSON key needs either a
        /// property named after the key or a JsonProperty attribute, as the members above use.
        /// </summary>
        [JsonProperty("tcs_csamt")]
        public double TcsCessAmount
        {
            get
            {
                return this.tcs_csamtField;
            }
            set
            {
                this.tcs_csamtField = value;
            }
        }
    }
}
