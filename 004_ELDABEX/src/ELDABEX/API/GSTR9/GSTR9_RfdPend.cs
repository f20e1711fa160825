/*
 * Holds the four tax amounts for the rfd_pend slot of GSTR9_Table15. Unlike GSTR9_DmndPend, it has
 * no interest, late fee or penalty members. Each double passes straight through to its backing
 * field with a label, a maxlength of "15" and isdecimal. No checks are made, and unset values read
 * as 0.
 */
using JsonFormatterPlus;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RfdPend
    {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public GSTR9_RfdPend() { 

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
