/*
 * All six members do the same single thing, calling owner.ExitApplication, and show no message of
 * their own here. Which one a caller uses only matches the name it calls by.
 */
namespace GSTBLL
{
    /// <summary>Leaves the application once the user gives up on a lost server.</summary>
    public static class NetworkErrorHandler
    {
        public static void ShowConnectionError(bll_UtilFunction owner) { owner.ExitApplication(); }
        public static void HandleNetworkError(bll_UtilFunction owner) { owner.ExitApplication(); }
        public static void ShowErrorMessageRestartBLL(bll_UtilFunction owner) { owner.ExitApplication(); }
        public static void ShowError(bll_UtilFunction owner) { owner.ExitApplication(); }
        public static void Handle(bll_UtilFunction owner) { owner.ExitApplication(); }
        public static void CallApplicationClose(bll_UtilFunction owner) { owner.ExitApplication(); }
    }
}
