using System.Windows.Forms;

namespace TBUtility
{
    /// <summary>The part's message box: shows a message with the program's name as caption.</summary>
    public static class frmMessageBox
    {
        public static void ShowMessage(string message)
        {
            ShowMessage(message, Tally.GlobalVeriable.ApplicationName);
        }

        public static void ShowMessage(string message, string caption)
        {
            MessageBox.Show(message, caption);
        }

        public static DialogResult Show(string message, string caption, MessageBoxButtons buttons, MessageBoxIcon icon)
        {
            return MessageBox.Show(message, caption, buttons, icon);
        }
    }
}
