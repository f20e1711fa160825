using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the taxable value of a line.</summary>
    internal static class InstanceHolder032
    {
        public static void SetValue(SaleItemAmount target, decimal value) { target.TaxableValue = value; }
        public static void bft(SaleItemAmount target, decimal value) { target.TaxableValue = value; }
        public static void bft(PurchaseItemAmount target, decimal value) { target.TaxableValue = value; }
    }
}
