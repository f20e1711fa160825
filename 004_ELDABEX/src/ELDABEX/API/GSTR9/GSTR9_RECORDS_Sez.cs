/*
 * Holds a taxable value, the Integrated Tax amount and Cess, with no camt or samt members, exactly
 * as GSTR9_RECORDS_Exp does. Every member is a double with TypeJSON String, a label, a maxlength
 * of "15" and isdecimal. Nothing is validated, and an unset instance reports 0 for all three.
 */
using System;
using JsonFormatterPlus;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_Sez
    {
        double _txval;
        double _iamt;
        double _csamt;
        public GSTR9_RECORDS_Sez() { 

        }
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
      [FormatMe(TypeJSON = JsonFormatterPlus.JsonFormatType.Data.String, label="Cess", maxlength = "15", isdecimal = true)]
        public double csamt
        {
            get { return _csamt; }
            set { _csamt = value; }
        }
    }
}
