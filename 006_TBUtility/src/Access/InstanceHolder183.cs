using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: sets the HSN code of a purchase line.</summary>
    internal static class InstanceHolder183
    {
        public static void brn(PurchaseItemDetail target, string value) { target.HSNCode = value; }
    }
}
