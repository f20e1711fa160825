/*
 * Defines six four-amount types with the same cgst, sgst, igst and cess shape.
 * GSTR9C_GetSumm_LateFee, GSTR9C_GetSumm_Pen and GSTR9C_GetSumm_Oth store doubles, while
 * GSTR9C_GetSumm_TotAmtPayable, GSTR9C_GetSumm_UnrecAmt and GSTR9C_GetSumm_TotAmtPaid store longs.
 * None references another, and each property is a plain field-backed get/set with no validation or
 * arithmetic. Every amount reads 0 on a new instance. Because the types differ only in name and
 * numeric type, moving a value from a double-based one to a long-based one needs an explicit cast,
 * which drops any fraction.
 */
namespace ELDABEX.API.GSTR9C
{
    /// <summary>
    /// A 13-digit value such as 9999999999999 is below 2^53, so a double stores it exactly.
    /// Integers above 2^53 may lose their last digits.
    /// </summary>
    public class GSTR9C_GetSumm_LateFee
    {
        //"late_fee": { "cgst": 9999999999999, "sgst": 9999999999999, "igst": 9999999999999, "cess": 9999999999999 }

        private double _cgst;

        private double _sgst;

        private double _igst;

        private double _cess;

        public GSTR9C_GetSumm_LateFee()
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


    /// <summary>
    /// Has the same shape and type as GSTR9C_GetSumm_LateFee but is a separate class. Instances of
    /// the two are not assignable to each other, so converting means copying each amount.
    /// </summary>
    public class GSTR9C_GetSumm_Pen
    {
        //"pen": { "cgst": 9999999999999, "sgst": 9999999999999, "igst": 9999999999999, "cess": 9999999999999

        private double _cgst;

        private double _sgst;

        private double _igst;

        private double _cess;

        public GSTR9C_GetSumm_Pen()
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


    /// <summary>
    /// Another double-based four-amount holder. Like the two above, it adds no totals or checks, so
    /// any sum across cgst, sgst, igst and cess is left to callers.
    /// </summary>
    public class GSTR9C_GetSumm_Oth
    {
        //"oth": { "cgst": 9999999999999, "sgst": 9999999999999, "igst": 9999999999999, "cess": 9999999999999 }

        private double _cgst;

        private double _sgst;

        private double _igst;

        private double _cess;

        public GSTR9C_GetSumm_Oth()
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


   

    /// <summary>
    /// Uses long rather than double, so only whole amounts fit. Casting 12.75 to long stores 12,
    /// and every value up to long.MaxValue is exact.
    /// </summary>
    public class GSTR9C_GetSumm_TotAmtPayable
    {
        //"tot_amt_payable": { "cgst": 9999999999999, "sgst": 9999999999999, "igst": 9999999999999, "cess": 9999999999999 }

        private long _cgst;

        private long _sgst;

        private long _igst;

        private long _cess;

        public GSTR9C_GetSumm_TotAmtPayable()
        {
        }

        /// <summary>
        /// The setter assigns the raw value. Adding two large amounts before setting can overflow
        /// long in an unchecked context, and the result wraps to a negative number.
        /// </summary>
        public long cgst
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

        public long sgst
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

        public long igst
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

        public long cess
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
    /// Long-based like GSTR9C_GetSumm_TotAmtPayable. A negative amount is stored as given, because
    /// no setter restricts the sign.
    /// </summary>
    public class GSTR9C_GetSumm_UnrecAmt
    {
        //"unrec_amt": { "cgst": 9999999999999, "sgst": 9999999999999, "igst": 9999999999999, "cess": 9999999999999 }

        private long _cgst;

        private long _sgst;

        private long _igst;

        private long _cess;

        public GSTR9C_GetSumm_UnrecAmt()
        {
        }

        /// <summary>
        /// An unassigned amount reads 0, which cannot be told apart from an explicit zero because
        /// the field is a plain long, not a nullable one.
        /// </summary>
        public long cgst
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

        public long sgst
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

        public long igst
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

        public long cess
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
    /// This is a different type from GSTR9C_9To9c_TotAmtPaid, even though the member names match.
    /// That type holds doubles and this one holds longs, so copying between them needs a cast per
    /// field: (long)1234.56 gives 1234.
    /// </summary>
    public class GSTR9C_GetSumm_TotAmtPaid
    {
        //"tot_amt_paid": { "cgst": 9999999999999, "sgst": 9999999999999, "igst": 9999999999999, "cess": 9999999999999 }

        private long _cgst;

        private long _sgst;

        private long _igst;

        private long _cess;

        public GSTR9C_GetSumm_TotAmtPaid()
        {
        }

        public long cgst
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

        public long sgst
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

        public long igst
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

        public long cess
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
