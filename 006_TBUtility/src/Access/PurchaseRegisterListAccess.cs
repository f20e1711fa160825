using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: makes a list of purchase vouchers, a purchase voucher, and adds a voucher to the list.</summary>
    internal static class PurchaseRegisterListAccess
    {
        public static List<PurchaseRegister> Create() { return new List<PurchaseRegister>(); }
        public static PurchaseRegister CreateRegister() { return new PurchaseRegister(); }
        public static void Add(List<PurchaseRegister> list, PurchaseRegister register) { list.Add(register); }
    }
}
