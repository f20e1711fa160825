using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>The lost-server prompt of the business classes: Retry tries the call again, Cancel gives up.</summary>
    public static class RetryPromptService
    {
        public static DialogResult ConnectionErrorMsg(bll_UtilFunction owner) { return owner.ShowMessageSrvConn(); }
        public static DialogResult ShowRetryPrompt(bll_UtilFunction owner) { return owner.ShowMessageSrvConn(); }
        public static DialogResult ShowErrorInsert(bll_UtilFunction owner) { return owner.ShowMessageSrvConn(); }
        public static DialogResult ConnectionError(bll_UtilFunction owner) { return owner.ShowMessageSrvConn(); }
        public static DialogResult CallExceptionHandler(bll_UtilFunction owner) { return owner.ShowMessageSrvConn(); }
    }
}
