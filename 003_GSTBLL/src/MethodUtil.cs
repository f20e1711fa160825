namespace GSTBLL
{
    /// <summary>Turns the queued rows into the byte[] the server object's members take.</summary>
    public static class MethodUtil
    {
        public static byte[] GetRequestParam<T>(T rows) { return bll_Util.ObjectToByteArray(rows); }
    }
}
