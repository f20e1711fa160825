/*
 * Carries a taxable value and four tax amounts, labelled Integrated, Central, State/UT and Cess,
 * as plain doubles. Each is tagged for the formatter with a display label, a maxlength of "15" and
 * isdecimal. Setters store values without checks, so negatives or NaN pass straight through, and a
 * fresh instance reports 0 for all five. GSTR9_Table16.deemed_supp refers to this class.
 */
using JsonFormatterPlus;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_DeemedSupp
    {
        double _txval;
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public GSTR9_DeemedSupp() { 

        }
       /// <summary>
       /// These attributes set no TypeJSON, whereas GSTR9_CompSupp's txval and the RECORDS classes
       /// set it to String.
       /// </summary>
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
