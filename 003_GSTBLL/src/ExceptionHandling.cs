using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>The dialogs of the user, mapping and e-way bill business classes for a lost server and for other errors.</summary>
    public static class ExceptionHandling
    {
        /// <summary>The server could not be reached: Retry tries again, Cancel leaves the application.</summary>
        public static DialogResult Handle_HostNotFaund(bll_UtilFunction owner)
        {
            return owner.ShowMessageSrvConn();
        }

        public static void Handle_NetworkError(bll_UtilFunction owner)
        {
            owner.ExitApplication();
        }

        public static DialogResult Handle_GeneralException(bll_UtilFunction owner, Exception ex, string caption)
        {
            return owner.ShowMessageError(ex, caption);
        }
    }
}
