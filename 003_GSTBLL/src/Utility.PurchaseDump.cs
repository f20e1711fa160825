using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The Utility members of the purchase-register dump class.</summary>
    internal static partial class Utility
    {
        /// <summary>Adds a line item under its invoice (the invoice's Child list).</summary>
        public static void AddInChild(List<EntityBaseNew> children, EntityBaseNew child) { children.Add(child); }

        /// <summary>
        /// Whether the insertion switch named by code is on: a file of that name (code.txt) in the
        /// program folder turns it on, as tcp.txt does for the TCP channel. On, the rows are sent
        /// compressed in one call; off, as entity lists.
        /// </summary>
        public static bool IsInsertionCheck(string code)
        {
            return File.Exists(Path.Combine(Application.StartupPath, code + ".txt"));
        }
    }
}
