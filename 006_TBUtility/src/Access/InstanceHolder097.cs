using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the party GSTIN of a purchase voucher.</summary>
    internal static class InstanceHolder097
    {
        public static void bkv(PurchaseVoucherMaster target, string value) { target.PartyGSTIN = value; }
    }
}
