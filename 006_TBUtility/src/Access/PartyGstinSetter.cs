using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the party GSTIN of a purchase or sale voucher.</summary>
    internal static class PartyGstinSetter
    {
        public static void SetValue(PurchaseVoucherMaster target, string value) { target.PartyGSTIN = value; }
        public static void SetValue(SaleVoucherMaster target, string value) { target.GSTIN = value; }
    }
}
