using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the reference date (yyyyMMdd) of a purchase voucher.</summary>
    internal static class PurchaseReferenceDateSetter
    {
        public static void SetValue(PurchaseVoucherMaster target, decimal value) { target.ReferenceDate = value; }
    }
}
