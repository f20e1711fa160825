using System;
using System.Windows.Forms;

namespace BrasatiaException
{
    /// <summary>Makes and fills error carriers for the database helpers, and tells the user of the business layer's errors.</summary>
    public static class clsException
    {
        /// <summary>A new carrier for an error.</summary>
        public static BrasatiaException ErrorMsg()
        {
            return new BrasatiaException();
        }

        public static void LogError(BrasatiaException exception, string text)
        {
            exception.LogError(text);
        }

        /// <summary>Tells the user that the server can't be reached and asks whether to try again.</summary>
        public static DialogResult HandleRemoteServerExc(object owner)
        {
            return BrasatiaException.SocketErrorMessage(owner);
        }

        /// <summary>Tells the user that the server ended the call with an error.</summary>
        public static void ThrowExceptionToFormLayer(object owner)
        {
            BrasatiaException.GetCommunicationFailure(owner);
        }

        /// <summary>Shows an exception raised while a form worked, with the kind of work it was doing.</summary>
        public static DialogResult HandleExcForm_Msg(object owner, Exception ex, object work)
        {
            return MessageBox.Show(owner as IWin32Window, Convert.ToString(work) + Environment.NewLine + ex.Message,
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }
}
