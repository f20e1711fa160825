namespace GSTUtility
{
    /// <summary>The return form a record belongs to (stored as FormTypeId).</summary>
    public enum FormType
    {
        Annexure1 = 1,
        Form12,
        Form13
    }
}
