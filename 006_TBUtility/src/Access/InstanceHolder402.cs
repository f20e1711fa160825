using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: moves a walk to the next item.</summary>
    internal static class InstanceHolder402
    {
        public static bool cin(IEnumerator enumerator) { return enumerator.MoveNext(); }
    }
}
