using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>The dialogs of the ISD and ITC reversal business classes for a lost server and for other errors.</summary>
    public static class BrasatiaUtility
    {
        /// <summary>The server could not be reached: Retry tries again, Cancel gives up the call.</summary>
        public static DialogResult ShowConnectionFailed(bll_UtilFunction owner)
        {
            return owner.ShowMessageSrvConn();
        }

        /// <summary>Tells the user that the call is sent again.</summary>
        public static DialogResult ShowSocketException(bll_UtilFunction owner)
        {
            return owner.ShowMessageSrvConn();
        }

        public static DialogResult ShowException(bll_UtilFunction owner, Exception ex, string caption)
        {
            return owner.ShowMessageError(ex, caption);
        }
    }
}
