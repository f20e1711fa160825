/*
 * GSTR9C_9To9c_Table14 wraps one GSTR9C_9To9c_ItcClaimedfrom92, which holds four double amounts.
 * The wrapper does not create the inner object, so itc_claimedfrom9 is null until assigned.
 */
namespace ELDABEX.API.GSTR9C
{
    /// <summary>
    /// Matches GSTR9C_9To9c_ItcClaimedfrom9 field for field, but the types are distinct. An
    /// instance of one cannot be assigned where the other is expected.
    /// </summary>
    public class GSTR9C_9To9c_ItcClaimedfrom92
    {
        private double _cgst;

        private double _sgst;

        private double _igst;

        private double _cess;

        public GSTR9C_9To9c_ItcClaimedfrom92()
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
    /// Unlike GSTR9C_9To9c_Table12, this class has no errors list. Its only member is
    /// itc_claimedfrom9, whose setter stores the reference it receives.
    /// </summary>
    public class GSTR9C_9To9c_Table14 
    {
        //"table14": { "itc_claimedfrom9": { "cgst": 0, "sgst": 0, "igst": 0, "cess": 0 } }

        private GSTR9C_9To9c_ItcClaimedfrom92 _itcClaimedfrom9;

        public GSTR9C_9To9c_Table14()
        {
        }

        public GSTR9C_9To9c_ItcClaimedfrom92 itc_claimedfrom9
        {
            get
            {
                return this._itcClaimedfrom9;
            }
            set
            {
                this._itcClaimedfrom9 = value;
            }
        }
    }
}
