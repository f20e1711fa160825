/*
 * Holds seven amounts for the tax_paid slot of GSTR9_Table15: the four tax heads, then interest,
 * late fee and penalty per the labels. Its layout matches GSTR9_TaxDmnd and GSTR9_DmndPend. Each
 * property stores a double unchanged and carries a label, a maxlength of "15" and isdecimal. An
 * unset instance reports 0 for all seven, and nothing here compares paid amounts with demanded
 * ones.
 */
using JsonFormatterPlus;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_TaxPaid
    {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        double _intr;
        double _fee;
        double _pen;
        public GSTR9_TaxPaid() { 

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
        /// <summary>
        /// The last three members are independent of the tax heads above; setting one never changes
        /// another.
        /// </summary>
        [FormatMe(label="Interest", maxlength = "15", isdecimal = true)]
        public double intr
        {
            get { return _intr; }
            set { _intr = value; }
        }
        [FormatMe(label="Late Fee", maxlength = "15", isdecimal = true)]
        public double fee
        {
            get { return _fee; }
            set { _fee = value; }
        }
        [FormatMe(label="Penalty", maxlength = "15", isdecimal = true)]
        public double pen
        {
            get { return _pen; }
            set { _pen = value; }
        }
    }
}
