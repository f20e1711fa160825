using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads the reference number (party bill) of a purchase voucher.</summary>
    internal static class PurchaseReferenceNoReader
    {
        public static string GetValue(PurchaseVoucherMaster master) { return master.ReferenceNo; }
    }
}
