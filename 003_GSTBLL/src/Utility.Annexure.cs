using System.Collections.Generic;
using System.Windows.Forms;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The lost-server dialog, leaving the application and the record list of the annexure business class.</summary>
    internal static partial class Utility
    {
        /// <summary>The server could not be reached: Retry tries again, any other answer leaves.</summary>
        public static DialogResult Intimate_Server(bll_UtilFunction owner) { return owner.ShowMessageSrvConn(); }

        public static void CloseApp(bll_UtilFunction owner) { owner.ExitApplication(); }

        /// <summary>Lists a record only once an entity has been written into it.</summary>
        public static void AddToListIfValid(List<EntityPChild> records, EntityPChild record)
        {
            if (record.EntParent != null)
                records.Add(record);
        }
    }
}
