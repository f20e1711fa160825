using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>The dialogs of the return-register business classes for a lost server and for other errors.</summary>
    public static class FormUtils
    {
        /// <summary>The server could not be reached: Retry tries again, Cancel leaves the application.</summary>
        public static DialogResult AskRetryExceptionMsg(bll_UtilFunction owner)
        {
            return owner.ShowMessageSrvConn();
        }

        public static void EnableAbortException(bll_UtilFunction owner)
        {
            owner.ExitApplication();
        }

        public static DialogResult ExceptionMessage(bll_UtilFunction owner, Exception ex, string caption)
        {
            return owner.ShowMessageError(ex, caption);
        }
    }
}
