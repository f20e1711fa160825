using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>The dialogs of the premise business class for a lost server and for other errors.</summary>
    public static class ErrorHandling
    {
        /// <summary>The server could not be reached: Retry tries again, Cancel gives up the call.</summary>
        public static DialogResult ConnectionErrorMessage(bll_UtilFunction owner)
        {
            return owner.ShowMessageSrvConn();
        }

        public static DialogResult ShowErrorMessage(bll_UtilFunction owner, Exception ex, string caption)
        {
            return owner.ShowMessageError(ex, caption);
        }
    }
}
