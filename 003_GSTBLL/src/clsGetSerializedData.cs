namespace GSTBLL
{
    /// <summary>Turns the queued rows into the byte[] the server object's members take.</summary>
    public static class clsGetSerializedData
    {
        public static byte[] GetSerializedData(object rows) { return bll_Util.ObjectToByteArray(rows); }
    }
}
