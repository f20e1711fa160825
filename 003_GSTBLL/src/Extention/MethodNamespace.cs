namespace GST_Extention.Method
{
    /// <summary>Some business classes import the namespace GST_Extention.Method; the list extensions they use are GSTBLL.EntityListExtensions. This marker makes the namespace exist.</summary>
    internal static class NamespaceMarker
    {
    }
}
