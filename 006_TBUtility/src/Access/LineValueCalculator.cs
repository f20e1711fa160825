using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: works out the value of a line from its taxable value and taxes.</summary>
    internal static class LineValueCalculator
    {
        public static decimal Calculate(SaleItemAmount amounts) { return amounts.TaxableValue + amounts.IGST + amounts.CGST + amounts.SGST + amounts.CessAmount; }
        public static decimal Calculate(PurchaseItemAmount amounts) { return amounts.TaxableValue + amounts.IGSTAmount + amounts.CGSTAmount + amounts.SGSTAmount + amounts.CessAmount; }
    }
}
