using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>The results and retry states of the master business classes' retry loops.</summary>
    public static class CommonConstants
    {
        public const bool INSERT_FAIL = false;
        public const bool DELETE_FAIL = false;
        /// <summary>The user's Retry answer to the lost-server prompt.</summary>
        public const DialogResult BTN_RETRY = DialogResult.Retry;
        /// <summary>The loop state that runs the call again.</summary>
        public const DialogResult RETRY = DialogResult.Retry;
    }
}
