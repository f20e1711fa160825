using System;
using System.Collections.Generic;
using System.Windows.Forms;
using GSTEntity;

namespace GSTBLL
{
    /// <summary>The row, serialisation and dialog helpers of the filing, registration and purchase-register business classes.</summary>
    public static class Util
    {
        public static byte[] SerializeEntityPChild(List<EntityPChild> rows) { return bll_Util.ObjectToByteArray(rows); }
        public static void AddItemToList(List<EntityPChild> rows, EntityPChild row) { rows.Add(row); }
        /// <summary>Shows any other error of a server call, captioned with the calling method's name.</summary>
        public static DialogResult ExceptionMessageShow(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
        /// <summary>Leaves the application once the user gives up on a lost server.</summary>
        public static void CloseApplication(bll_UtilFunction owner) { owner.ExitApplication(); }
    }
}
