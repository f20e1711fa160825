using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the ledger of a sale line.</summary>
    internal static class InstanceHolder375
    {
        public static void SetValue(SaleItemDetail target, string value) { target.LedgerType = value; }
        public static void cgl(SaleItemDetail target, string value) { target.LedgerType = value; }
    }
}
