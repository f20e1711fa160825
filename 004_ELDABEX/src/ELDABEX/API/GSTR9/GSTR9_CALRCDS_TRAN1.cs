/*
 * Holds three double amounts, iamt, camt and samt, with no txval or csamt. Each sits behind a
 * property that reads and writes its own field.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_Tran1
    {
        /// <summary>
        /// Fields start at 0.0 and accept any double, without checks or rounding.
        /// </summary>
        private double _iamt;
        private double _camt;
        private double _samt;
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
    }
}
