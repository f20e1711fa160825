using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: writes a line to the part's log.</summary>
    internal static class LogWriter
    {
        public static void Write(string text) { CLog.AppendToFile(text); }
    }
}
