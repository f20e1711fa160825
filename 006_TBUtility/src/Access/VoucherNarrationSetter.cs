using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the narration of a sale voucher.</summary>
    internal static class VoucherNarrationSetter
    {
        public static void SetNarration(SaleVoucherMaster target, string value) { target.Narration = value; }
    }
}
