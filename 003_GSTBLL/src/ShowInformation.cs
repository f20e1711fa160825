using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>The dialogs of the accounting-package and filing business classes, shown for the calling business object.</summary>
    public static class ShowInformation
    {
        /// <summary>The server could not be reached: Retry tries again, Cancel leaves.</summary>
        public static DialogResult ShowWebServiceErr(bll_UtilFunction owner)
        {
            return owner.ShowMessageSrvConn();
        }

        public static DialogResult reportGeneralError(bll_UtilFunction owner, Exception ex, string where)
        {
            return owner.ShowMessageError(ex, where);
        }
    }
}
