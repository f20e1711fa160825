using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: makes a new list.</summary>
    internal static class CollectionFactory
    {
        public static ArrayList CreateArrayList() { return new ArrayList(); }
    }
}
