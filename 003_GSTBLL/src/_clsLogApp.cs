namespace GSTBLL
{
    /// <summary>The business layer's trace of the report business objects: Create writes one line naming the object that starts.</summary>
    public static class _clsLogApp
    {
        public static void Create(bll_UtilFunction owner, string text) { Diagnostics.Write(owner.GetType().Name + " " + text); }
    }
}
