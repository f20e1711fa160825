using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the state of a sale voucher.</summary>
    internal static class SaleStateSetter
    {
        public static void SetValue(SaleVoucherMaster target, string value) { target.State = value; }
    }
}
