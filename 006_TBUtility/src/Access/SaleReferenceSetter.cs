using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the reference of a sale voucher.</summary>
    internal static class SaleReferenceSetter
    {
        public static void SetValue(SaleVoucherMaster target, string value) { target.Reference = value; }
    }
}
