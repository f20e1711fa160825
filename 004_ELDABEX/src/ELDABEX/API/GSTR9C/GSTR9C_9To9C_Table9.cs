/*
 * Models a nested amount: GSTR9C_9To9c_Table9 holds one GSTR9C_9To9c_TotAmtPaid, which carries
 * four double amounts keyed cgst, sgst, igst and cess. Neither class validates or computes
 * anything, and values pass straight through the setters.
 */
namespace ELDABEX.API.GSTR9C
{
    public class GSTR9C_9To9c_TotAmtPaid
    {
        private double _cgst;

        private double _sgst;

        private double _igst;

        private double _cess;

        public GSTR9C_9To9c_TotAmtPaid()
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
    /// The constructor does not create the inner object, so tot_amt_paid is null on a new instance.
    /// Reading tot_amt_paid.cgst before assigning it throws NullReferenceException.
    /// </summary>
    public class GSTR9C_9To9c_Table9
    {
        //"table9": { "tot_amt_paid": { "cgst": 0, "sgst": 0, "igst": 0, "cess": 0 } },

        private GSTR9C_9To9c_TotAmtPaid _totAmtPaid;

        public GSTR9C_9To9c_Table9()
        {
        }

        public GSTR9C_9To9c_TotAmtPaid tot_amt_paid
        {
            get
            {
                return this._totAmtPaid;
            }
            // The setter stores the reference it is given, so later edits made through that object
            // show up here too.
            set
            {
                this._totAmtPaid = value;
            }
        }
    }
}
