using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: gives the current item of a walk.</summary>
    internal static class SingletonHolderBz
    {
        public static object bcx(IEnumerator enumerator) { return enumerator.Current; }
    }
}
