using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the party GSTIN of a sale voucher.</summary>
    internal static class InstanceHolder396
    {
        public static void SetValue(SaleVoucherMaster target, string value) { target.GSTIN = value; }
        public static void cib(SaleVoucherMaster target, string value) { target.GSTIN = value; }
    }
}
