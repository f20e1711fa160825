using System.Windows.Forms;

namespace TBUtility
{
    public static class HotKeys
    {
        /// <summary>False for Ctrl or Alt combinations (the program's hot keys), true for a plain key.</summary>
        public static bool HotKeysEvents(KeyEventArgs e)
        {
            return !e.Control && !e.Alt;
        }
    }
}
