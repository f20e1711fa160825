using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the reference number (party bill) of a purchase voucher.</summary>
    internal static class PurchaseReferenceNoSetter
    {
        public static void SetValue(PurchaseVoucherMaster target, string value) { target.ReferenceNo = value; }
    }
}
