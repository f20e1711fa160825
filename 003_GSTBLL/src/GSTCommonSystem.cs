using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>The lost-server prompt of the filing and registration business classes: Retry tries the call again, Cancel gives up.</summary>
    public static class GSTCommonSystem
    {
        public static DialogResult ObjSocketExceptionDialogResult(bll_UtilFunction owner) { return owner.ShowMessageSrvConn(); }
    }
}
