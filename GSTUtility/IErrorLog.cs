namespace GSTUtility
{
    /// <summary>An error carrier the helpers of this library can log into (WebtelException implements it).</summary>
    public interface IErrorLog
    {
        void LogError(object text);
    }
}
