namespace GSTUtility
{
    /// <summary>What a return run does with the data.</summary>
    public enum ReturnAction
    {
        ACTUAL = 1
    }
}
