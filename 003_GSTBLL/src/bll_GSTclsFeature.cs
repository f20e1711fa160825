namespace GSTBLL
{
    /// <summary>
    /// Stand-in for the licence feature check (whether the installation holds its licence folder).
    /// The licence cannot be had on this machine and a licence check stays in force, so this
    /// stand-in always refuses: callers take their unlicensed route.
    /// </summary>
    public static class bll_GSTclsFeature
    {
        public static bool Folder(string path)
        {
            return false;
        }
    }
}
