using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>
    /// The result carrier and dialogs of the series-master and sale-register business classes.
    /// (GSTDALC holds an internal class of this name; this one is GSTBLL's own.)
    /// </summary>
    public static class ErrorUtility
    {
        public static BrasatiaException.BrasatiaException GetNewBrasatiaException() { return new BrasatiaException.BrasatiaException(); }

        /// <summary>The server could not be reached: Abort or Ignore leave the application, Retry tries the call again.</summary>
        public static DialogResult ShowCommunicationErrorMessage(bll_UtilFunction owner) { return owner.ConnectionErrFound(); }
        public static void GracefulExitAfterServerCommunicationError(bll_UtilFunction owner) { owner.ExitApplication(); }
        public static void GracefulExitAfterServerCommunicationErrorIgnore(bll_UtilFunction owner) { owner.ExitApplication(); }

        /// <summary>Shows any other error, captioned with the layer it was caught in.</summary>
        public static DialogResult ShowErrorMessage(bll_UtilFunction owner, Exception ex, ExceptionsAt layer) { return owner.ShowMessageError(ex, layer.ToString()); }
    }
}
