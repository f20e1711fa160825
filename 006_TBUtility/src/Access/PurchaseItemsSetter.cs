using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the lines of a purchase voucher.</summary>
    internal static class PurchaseItemsSetter
    {
        public static void SetValue(PurchaseRegister target, List<PurchaseItemDetail> value) { target.Items = value; }
    }
}
