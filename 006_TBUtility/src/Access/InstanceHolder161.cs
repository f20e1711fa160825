using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: turns a view into a table.</summary>
    internal static class InstanceHolder161
    {
        public static DataTable bpv(DataView view) { return view.ToTable(); }
    }
}
