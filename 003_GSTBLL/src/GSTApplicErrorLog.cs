namespace GSTBLL
{
    /// <summary>Records in the business layer's trace that a call of the business object lost its server.</summary>
    public static class GSTApplicErrorLog
    {
        public static void ErrorLog(bll_UtilFunction owner)
        {
            Diagnostics.Write(owner.GetType().Name + ": the server could not be reached.");
        }
    }
}
