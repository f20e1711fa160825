using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the tax nature of a purchase line.</summary>
    internal static class PurchaseTaxNatureSetter
    {
        public static void SetValue(PurchaseItemDetail target, string value) { target.TaxNature = value; }
    }
}
