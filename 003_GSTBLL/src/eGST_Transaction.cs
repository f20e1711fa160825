namespace GSTBLL
{
    /// <summary>The starting result of a data call: 0, read as false, until the server answers.</summary>
    public static class eGST_Transaction
    {
        public const int KOD = 0;
    }
}
