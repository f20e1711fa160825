using System.Windows.Forms;

namespace TBUtility
{
    public static class NavigationKeys
    {
        /// <summary>False for the keys that move between fields (Enter, arrows, Tab), which the form's own handling takes; true for any other key.</summary>
        public static bool NavigatonKeysEvents(KeyEventArgs e)
        {
            switch (e.KeyCode)
            {
                case Keys.Enter:
                case Keys.Up:
                case Keys.Down:
                case Keys.Tab:
                    return false;
                default:
                    return true;
            }
        }
    }
}
