/*
 * Carries five double amounts as independent get/set properties; txval and the four tax amounts
 * are not checked against each other, so a caller can store, for example, txval 0 with iamt 18 and
 * read both back unchanged.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_ItcRvsl
    {
        /// <summary>
        /// Each backing field starts at 0.0; a double cannot be null, so a missing value can only
        /// be inferred from that zero.
        /// </summary>
        private double _txval = 0.0;
        private double _iamt = 0.0;
        private double _camt = 0.0;
        private double _samt = 0.0;
        private double _csamt = 0.0;

        public double txval
        {
            get
            {
                return _txval;
            }
            set
            {
                _txval = value;
            }
        }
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
