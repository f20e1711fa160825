/*
 * Holds a taxable value and four tax amounts for one summary line. Every FormatMe attribute sets
 * TypeJSON to String even though the properties are doubles, along with a label, a maxlength of
 * "15" and isdecimal. Setters accept any double unchecked, and an unset instance reports 0 for all
 * five. GSTR9_RECORDS_B2c and GSTR9_RECORDS_Deemed have the same members and attributes.
 */
using System;
using JsonFormatterPlus;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_B2b
    {
        double _txval;
        double _iamt;
        double _camt;
        double _samt;
        double _csamt;
        public GSTR9_RECORDS_B2b() { 

        }
   /// <summary>
   /// The value is kept as a double in memory; how it is written out under the String TypeJSON
   /// depends on the formatter, not on this property.
   /// </summary>
   [FormatMe(TypeJSON = JsonFormatterPlus.JsonFormatType.Data.String, label="Taxable Value", maxlength = "15", isdecimal = true)]
        public double txval
        {
            get { return _txval; }
            set { _txval = value; }
        }
       [FormatMe(TypeJSON = JsonFormatterPlus.JsonFormatType.Data.String, label="Integrated Tax", maxlength = "15", isdecimal = true)]
        public double iamt
        {
            get { return _iamt; }
            set { _iamt = value; }
        }
       [FormatMe(TypeJSON = JsonFormatterPlus.JsonFormatType.Data.String, label="Central Tax", maxlength = "15", isdecimal = true)]
        public double camt
        {
            get { return _camt; }
            set { _camt = value; }
        }
       [FormatMe(TypeJSON = JsonFormatterPlus.JsonFormatType.Data.String, label="State/UT Tax", maxlength = "15", isdecimal = true)]
        public double samt
        {
            get { return _samt; }
            set { _samt = value; }
        }
        [FormatMe(TypeJSON = JsonFormatterPlus.JsonFormatType.Data.String, label="Cess", maxlength = "15", isdecimal = true)]
        public double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
    }
}
