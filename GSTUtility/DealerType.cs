namespace GSTUtility
{
    /// <summary>The kind of GST dealer; stored by its number (mst_computation.USERTYPE).</summary>
    public enum DealerType
    {
        Regular = 1,
        Composition = 2
    }
}
