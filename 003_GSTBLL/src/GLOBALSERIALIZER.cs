namespace GSTBLL
{
    /// <summary>Turns the queued rows or lists into the byte[] the server object's members take.</summary>
    public static class GLOBALSERIALIZER
    {
        public static byte[] ContentListSerializer(object rows) { return bll_Util.ObjectToByteArray(rows); }
    }
}
