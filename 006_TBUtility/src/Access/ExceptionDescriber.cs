using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: describes an exception for a message.</summary>
    internal static class ExceptionDescriber
    {
        public static string Describe(Exception ex) { return ex == null ? "" : ex.Message; }
    }
}
