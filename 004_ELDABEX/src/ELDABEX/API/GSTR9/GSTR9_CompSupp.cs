/*
 * Holds one taxable value as a double for the formatter; the setter stores any value unchecked,
 * and an unset instance reports 0.
 */
using System;
using JsonFormatterPlus;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CompSupp
    {
        double _txval;
        public GSTR9_CompSupp() { 

        }
    [FormatMe(TypeJSON = JsonFormatterPlus.JsonFormatType.Data.String, label="Taxable Value", maxlength = "15", isdecimal = true)]
        public double txval
        {
            get { return _txval; }
            set { _txval = value; }
        }
    }
}
