using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: escapes a value for a row filter (the purchase import's own escaping).</summary>
    internal static class FilterValueEscaper
    {
        public static string Escape(Tally.PurchaseRegister register, string value) { return register.AssignDatabaseSplChar(value); }
    }
}
