namespace GSTDALC
{
    /// <summary>
    /// The network client limits ApplicationRegistration_DALC applies. GetClintUserMax is the list
    /// size at or below which AddClient starts the list afresh and CheckValidClient lets any
    /// client in: 0, an empty list; the licensed user count is checked once a client is listed.
    /// </summary>
    public static class ApplicationConfiguration
    {
        public const int GetClintUserMax = 0;
    }
}
