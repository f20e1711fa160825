using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads the party name of a sale voucher.</summary>
    internal static class PartyNameGetter
    {
        public static string GetPartyName(SaleVoucherMaster voucher) { return voucher.PartyName; }
    }
}
