using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>The dialogs of the credit distribution business class for a lost server and for other errors.</summary>
    public static class ErrorHandlingUtil
    {
        /// <summary>The server could not be reached: Yes gives up the call, No leaves the application.</summary>
        public static DialogResult ShowCommunicationErrorDialog(bll_UtilFunction owner, Exception ex) { return bll_UtilFunction.ErrorForServerNotRunning(owner); }
        public static void CloseWebClient(bll_UtilFunction owner) { owner.ExitApplication(); }
        public static DialogResult DisplyaMessage(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
    }
}
