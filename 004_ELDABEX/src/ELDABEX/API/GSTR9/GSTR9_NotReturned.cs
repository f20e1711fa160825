/*
 * Holds a taxable value and four tax amounts for the not_returned slot of GSTR9_Table16, with the
 * same shape as GSTR9_DeemedSupp. Each double is a plain pass-through with a label, a maxlength of
 * "15" and isdecimal, and no TypeJSON is set. Any value, including a negative one, is stored
 * unchanged, and an unset instance reports 0.
 */
using JsonFormatterPlus;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_NotReturned
    {
        double _txval;
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public GSTR9_NotReturned() { 

        }
       [FormatMe(label="Taxable Value", maxlength = "15", isdecimal = true)]
        public double txval
        {
            get { return _txval; }
            set { _txval = value; }
        }
       [FormatMe(label="Integrated Tax", maxlength = "15", isdecimal = true)]
        public double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }
       [FormatMe(label="Central Tax", maxlength = "15", isdecimal = true)]
        public double camt
        {
            get { return _camt; }
            set { _camt = value; }
        }
       [FormatMe(label="State/UT Tax", maxlength = "15", isdecimal = true)]
        public double samt
        {
            get { return _samt; }
            set { _samt = value; }
        }
    [FormatMe(label="Cess", maxlength = "15", isdecimal = true)]
        public double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
    }
}
