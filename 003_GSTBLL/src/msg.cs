using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>The dialogs of the TCS credit and 3B offset business classes.</summary>
    public static class msg
    {
        /// <summary>The server could not be reached: Yes tries again, No gives up the call.</summary>
        public static DialogResult AskToTryAgain(bll_UtilFunction owner) { return bll_UtilFunction.ErrorForServerNotRunning(owner); }

        /// <summary>The retry loop decides whether the call runs again; nothing is left to do here.</summary>
        public static void InfiniteRetryExhausted(bll_UtilFunction owner) { }

        public static DialogResult ErrorMessage(bll_UtilFunction owner, Exception ex, string caption) { return owner.ShowMessageError(ex, caption); }
    }
}
