using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>The lost-server prompt of the report business classes: Retry tries the call again, Cancel gives up.</summary>
    public static class _Webtelerr
    {
        public static DialogResult BrasatiaError_SocketExcetion(bll_UtilFunction owner) { return owner.ShowMessageSrvConn(); }
    }
}
