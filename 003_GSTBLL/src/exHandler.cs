using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>The lost-server path of the report and e-way business classes: ask the user (Retry runs the call again), else leave the application.</summary>
    public static class exHandler
    {
        public static DialogResult handle(bll_UtilFunction owner) { return owner.ShowMessageSrvConn(); }
        public static void DisplayMessage(bll_UtilFunction owner) { owner.ExitApplication(); }
    }
}
