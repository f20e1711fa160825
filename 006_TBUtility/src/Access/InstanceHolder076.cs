using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: makes a list of purchase lines.</summary>
    internal static class InstanceHolder076
    {
        public static List<PurchaseItemDetail> bjf() { return new List<PurchaseItemDetail>(); }
    }
}
