using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: reads the installation kind that the host program sets.</summary>
    internal static class InstallationKindReader
    {
        public static string GetValue() { return Tally.GCon.install; }
    }
}
