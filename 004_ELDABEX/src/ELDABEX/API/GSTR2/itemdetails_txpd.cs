/*
 * Holds one entry of the list kept by Txpd: an int num and six double amounts, each exposed by a
 * property that only reads or writes its private field.
 */
namespace ELDABEX.API.GSTR2
{
    public class itemdetails_txpd
    {
        /// <summary>
        /// All six doubles start at 0 and accept any double, including negatives and NaN, and no
        /// property derives one amount from rt or from another amount.
        /// </summary>
        private double _rt;
        private double _adamt;
        private double _camt;
        private double _samt;
        private double _csamt;
        /// <summary>
        /// Unlike the other members this is an int, so fractional input must be converted before it
        /// is assigned. It ranges from -2147483648 to 2147483647 and defaults to 0.
        /// </summary>
        private int _num;
        private double _iamt;

        public itemdetails_txpd()
        {
        }

        public double rt
        {
            get
            {
                return this._rt;
            }
            set
            {
                this._rt = value;
            }
        }

        public double adamt
        {
            get
            {
                return this._adamt;
            }
            set
            {
                this._adamt = value;
            }
        }

        public double camt
        {
            get
            {
                return this._camt;
            }
            set
            {
                this._camt = value;
            }
        }

        public double samt
        {
            get
            {
                return this._samt;
            }
            set
            {
                this._samt = value;
            }
        }

        public double csamt
        {
            get
            {
                return this._csamt;
            }
            set
            {
                this._csamt = value;
            }
        }

        public int num
        {
            get
            {
                return this._num;
            }
            set
            {
                this._num = value;
            }
        }

        public double iamt
        {
            get
            {
                return this._iamt;
            }
            set
            {
                this._iamt = value;
            }
        }
    }
}
