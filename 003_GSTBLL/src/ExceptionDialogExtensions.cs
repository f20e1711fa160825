using System;
using System.Net.Sockets;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>The dialogs of a caught error, called on the error itself (primary authorised signatory business class).</summary>
    public static class ExceptionDialogExtensions
    {
        /// <summary>The server could not be reached: Retry tries the call again, Cancel gives up.</summary>
        public static DialogResult WebtelEx(this SocketException error, bll_UtilFunction owner) { return owner.ShowMessageSrvConn(); }

        /// <summary>Shows any other error under the given caption.</summary>
        public static DialogResult NonWebtelEx(this Exception error, bll_UtilFunction owner, string caption) { return owner.ShowMessageError(error, caption); }
    }
}
