using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: ends a walk.</summary>
    internal static class InstanceHolder380
    {
        public static void cgv(IDisposable disposable) { disposable.Dispose(); }
    }
}
