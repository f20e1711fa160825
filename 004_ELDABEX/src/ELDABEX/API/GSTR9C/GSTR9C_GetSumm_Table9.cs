/*
 * Declares two amount holders. GSTR9C_GetSumm_Rate pairs a free-text desc with a taxable value and
 * four tax amounts, and GSTR9C_GetSumm_Inter carries the four tax amounts alone. Both are plain
 * field-backed properties with no checks or computation, and neither references the other.
 */
namespace ELDABEX.API.GSTR9C
{
    /// <summary>
    /// desc is kept as text, so a label such as "less than 5.0000" is never parsed into a number.
    /// Grouping or sorting by rate must parse it first.
    /// </summary>
    public class GSTR9C_GetSumm_Rate
    {
        //"table9": { "rate": [ { "desc": "less than 5.0000", "tax_val": 9999999999999, "cgst": 9999999999999, "sgst": 9999999999999, "igst": 9999999999999, "cess": 9999999999999 } ]

        private string _desc;

        private double _taxVal;

        private double _cgst;

        private double _sgst;

        private double _igst;

        private double _cess;

        public GSTR9C_GetSumm_Rate()
        {
        }

        /// <summary>
        /// On a new instance desc is null, not an empty string, because string fields default to
        /// null.
        /// </summary>
        public string desc
        {
            get
            {
                return this._desc;
            }
            set
            {
                this._desc = value;
            }
        }

        /// <summary>
        /// tax_val is stored independently of cgst, sgst, igst and cess. Nothing derives the taxes
        /// from it, so a caller can set figures that do not agree.
        /// </summary>
        public double tax_val
        {
            get
            {
                return this._taxVal;
            }
            set
            {
                this._taxVal = value;
            }
        }

        public double cgst
        {
            get
            {
                return this._cgst;
            }
            set
            {
                this._cgst = value;
            }
        }

        public double sgst
        {
            get
            {
                return this._sgst;
            }
            set
            {
                this._sgst = value;
            }
        }

        public double igst
        {
            get
            {
                return this._igst;
            }
            set
            {
                this._igst = value;
            }
        }

        public double cess
        {
            get
            {
                return this._cess;
            }
            set
            {
                this._cess = value;
            }
        }
    }


    /// <summary>
    /// Has the same four amounts as GSTR9C_GetSumm_Rate, without desc and tax_val, but is a
    /// distinct type. Converting between them means copying each field.
    /// </summary>
    public class GSTR9C_GetSumm_Inter
    {
        //"inter": { "cgst": 9999999999999, "sgst": 9999999999999, "igst": 9999999999999, "cess": 9999999999999 } }

        private double _cgst;

        private double _sgst;

        private double _igst;

        private double _cess;

        public GSTR9C_GetSumm_Inter()
        {
        }

        public double cgst
        {
            get
            {
                return this._cgst;
            }
            set
            {
                this._cgst = value;
            }
        }

        public double sgst
        {
            get
            {
                return this._sgst;
            }
            set
            {
                this._sgst = value;
            }
        }

        public double igst
        {
            get
            {
                return this._igst;
            }
            set
            {
                this._igst = value;
            }
        }

        public double cess
        {
            get
            {
                return this._cess;
            }
            set
            {
                this._cess = value;
            }
        }
    }
}
