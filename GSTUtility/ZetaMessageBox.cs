using System;
using System.Windows.Forms;

namespace GSTUtility
{
    /// <summary>Shows an exception to the user, titled with the place it was caught.</summary>
    public static class ZetaMessageBox
    {
        public static DialogResult Show(object owner, Exception ex, string caption)
        {
            return MessageBox.Show(owner as IWin32Window, ex == null ? "" : ex.Message, caption, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }
}
