/*
 * Holds four double amounts, iamt, camt, samt and csamt, with no txval. Each sits behind a
 * property that reads and writes its own field without checks.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_Isd
    {
        /// <summary>
        /// Every field starts at 0.0 and stays there until its setter runs, so a partly filled
        /// object reads zero for the rest.
        /// </summary>
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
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
    }
}
