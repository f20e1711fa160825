/*
 * Stores four double amounts for the iog_itc_ntavaild property of GSTR9_RECORDS_Table8; its name
 * spells Ntavaild with a lowercase a, unlike GSTR9_RECORDS_ItcNtAvaild used for itc_nt_availd, and
 * the two are different types.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_IogItcNtavaild
    {
        /// <summary>
        /// Each amount starts at 0.0, and its setter stores it unchanged.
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
