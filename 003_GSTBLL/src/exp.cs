using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>The dialogs of the GSTR-1/2A summary business classes for a lost server and for other errors.</summary>
    public static class exp
    {
        /// <summary>The server could not be reached: Yes tries again, No leaves the application.</summary>
        public static DialogResult SocketAlert(bll_UtilFunction owner) { return bll_UtilFunction.ErrorForServerNotRunning(owner); }
        public static void SocketErrorReport(bll_UtilFunction owner) { owner.ExitApplication(); }
        public static DialogResult CommonException(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
    }
}
