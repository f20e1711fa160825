using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: starts, moves on, reads and ends a walk over a collection.</summary>
    internal static class EnumeratorWalker
    {
        public static IEnumerator GetEnumerator(IEnumerable items) { return items.GetEnumerator(); }
        public static bool MoveNext(IEnumerator enumerator) { return enumerator.MoveNext(); }
        public static object GetCurrent(IEnumerator enumerator) { return enumerator.Current; }
        public static void Dispose(IDisposable disposable) { disposable.Dispose(); }
    }
}
