using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>Leaves the application once the user gives up on a lost server (as bll_UtilFunction.ExitApplication).</summary>
    public static class ObjErrorHandling1
    {
        public static void ExitApplication()
        {
            Application.Exit();
            Diagnostics.Close();
            Application.ExitThread();
        }
    }
}
