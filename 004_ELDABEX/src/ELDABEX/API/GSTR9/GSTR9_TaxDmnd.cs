/*
 * Holds seven amounts for the tax_dmnd slot of GSTR9_Table15: the four tax heads, then interest,
 * late fee and penalty per the labels. It has the same layout as GSTR9_TaxPaid and GSTR9_DmndPend.
 * Each double is a plain pass-through with a FormatMe label, a maxlength of "15" and isdecimal. No
 * totals are derived, and setters accept any value.
 */
using JsonFormatterPlus;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_TaxDmnd
    {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        double _intr;
        double _fee;
        double _pen;
        public GSTR9_TaxDmnd() { 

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
        /// Interest, late fee and penalty are stored separately from the tax heads and are not
        /// summed into them.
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
