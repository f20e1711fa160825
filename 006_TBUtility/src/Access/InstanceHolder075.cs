using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the party name of a purchase voucher.</summary>
    internal static class InstanceHolder075
    {
        public static void bjd(PurchaseVoucherMaster target, string value) { target.PartyName = value; }
    }
}
