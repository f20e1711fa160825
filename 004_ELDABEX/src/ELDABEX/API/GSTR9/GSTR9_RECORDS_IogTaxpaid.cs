/*
 * Stores four double amounts for the iog_taxpaid property of GSTR9_RECORDS_Table8 as plain
 * properties over private fields, with no logic beyond get and set.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_IogTaxpaid
    {
        /// <summary>
        /// Fields are initialised to 0.0; because they are double, comparing two totals with == can
        /// fail after arithmetic, for example 0.1 + 0.2 != 0.3.
        /// </summary>
        private double _iamt = 0.0;
        private double _camt = 0.0;
        private double _samt = 0.0;
        private double _csamt = 0.0;

        public double iamt
        {
            get
            {
                return _iamt;
            }
            set
            {
                _iamt = value;
            }
        }
        public double camt
        {
            get
            {
                return _camt;
            }
            set
            {
                _camt = value;
            }
        }
        public double samt
        {
            get
            {
                return _samt;
            }
            set
            {
                _samt = value;
            }
        }
        public double csamt
        {
            get
            {
                return _csamt;
            }
            set
            {
                _csamt = value;
            }
        }
    }
}
