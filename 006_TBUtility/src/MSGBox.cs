namespace TBUtility
{
    /// <summary>
    /// The progress message shown while a long import step runs. The host program's message
    /// window is not part of this source; the message is kept and written to the part's log.
    /// </summary>
    public sealed class MSGBox
    {
        private static readonly MSGBox instance = new MSGBox();

        public static MSGBox Instance
        {
            get { return instance; }
        }

        /// <summary>The message shown now; "" when none is.</summary>
        public string CurrentMessage { get; private set; } = "";

        public void ShowMessage(string message)
        {
            CurrentMessage = message ?? "";
            CLog.AppendToFile("Progress : " + CurrentMessage);
        }

        public void HideMessage(string message)
        {
            CurrentMessage = "";
        }
    }
}
