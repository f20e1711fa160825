namespace ELDABEX.API
{
    /// <summary>A signed-in portal session: the user, its auth token and its session key.</summary>
    public interface IGSTNAuthProvider
    {
        string Username { get; }
        string AuthToken { get; }
        byte[] DecryptedKey { get; }
    }
}
