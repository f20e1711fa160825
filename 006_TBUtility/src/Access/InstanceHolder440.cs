using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the party name of a sale voucher.</summary>
    internal static class InstanceHolder440
    {
        public static void SetValue(SaleVoucherMaster target, string value) { target.PartyName = value; }
        public static void cll(SaleVoucherMaster target, string value) { target.PartyName = value; }
    }
}
