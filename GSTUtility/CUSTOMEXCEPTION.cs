namespace GSTUtility
{
    /// <summary>Whether a call ended normally or an exception occurred in it.</summary>
    public enum CUSTOMEXCEPTION
    {
        NORMALEXCEPTION = 0,
        EXCEPTION_OCCURE = 1
    }
}
