using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the ledger of a purchase line.</summary>
    internal static class InstanceHolder394
    {
        public static void chx(PurchaseItemDetail target, string value) { target.LedgerName = value; }
    }
}
