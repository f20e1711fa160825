using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>The lost-server prompt of the import-of-goods business classes: OK gives up the call, Cancel leaves the application.</summary>
    public class MessageBAL
    {
        public DialogResult MessageShow(bll_UtilFunction owner) { return owner.Communication_Error_Exit(); }
        public void GetExitMsg(bll_UtilFunction owner) { owner.ExitApplication(); }
    }
}
