/*
 * Holds seven amounts: the four tax heads plus, per the labels, interest, late fee and penalty. It
 * has the same shape as GSTR9_TaxDmnd and GSTR9_TaxPaid and is reached through
 * GSTR9_Table15.dmnd_pend. Each property only reads or writes its backing field and carries a
 * FormatMe label, a maxlength of "15" and isdecimal. Nothing is validated or derived here, and an
 * unset instance reports 0 everywhere.
 */
using JsonFormatterPlus;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_DmndPend
    {
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        double _intr;
        double _fee;
        double _pen;
        public GSTR9_DmndPend() { 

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
        /// Interest, late fee and penalty come after the four tax heads, in the same order as in
        /// GSTR9_TaxDmnd and GSTR9_TaxPaid.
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
