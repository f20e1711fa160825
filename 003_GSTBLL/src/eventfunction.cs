using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>The lost-server dialog of the template business class: OK tries again, Cancel leaves the application.</summary>
    public static class eventfunction
    {
        public static DialogResult ShowSocketException_MsgBox(bll_UtilFunction owner)
        {
            return owner.Communication_Error_Exit();
        }

        public static void CloseForm(bll_UtilFunction owner)
        {
            owner.ExitApplication();
        }
    }
}
