using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the ledger of a sale or purchase line.</summary>
    internal static class LedgerSetter
    {
        public static void SetValue(SaleItemDetail target, string value) { target.LedgerType = value; }
        public static void SetValue(PurchaseItemDetail target, string value) { target.LedgerName = value; }
    }
}
