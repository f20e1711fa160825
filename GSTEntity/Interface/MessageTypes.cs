namespace GSTEntity.Interface
{
    /// <summary>How a message added to an exception carrier is to be shown.</summary>
    public enum MessageTypes
    {
        ShowMessage
    }
}
