using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using GSTEntity.Tally;

namespace TBUtility
{
    /// <summary>Member-access proxy of the Tally import: shows an error message.</summary>
    internal static class ErrorDialog
    {
        public static void Show(string message) { System.Windows.Forms.MessageBox.Show(message, Tally.GlobalVeriable.ApplicationName); }
    }
}
