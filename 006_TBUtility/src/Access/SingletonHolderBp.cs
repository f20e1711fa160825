using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: adds a purchase voucher to a list.</summary>
    internal static class SingletonHolderBp
    {
        public static void bcf(List<PurchaseRegister> list, PurchaseRegister register) { list.Add(register); }
    }
}
