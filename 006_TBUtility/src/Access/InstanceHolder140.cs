using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: makes a list of purchase vouchers.</summary>
    internal static class InstanceHolder140
    {
        public static List<PurchaseRegister> bof() { return new List<PurchaseRegister>(); }
    }
}
