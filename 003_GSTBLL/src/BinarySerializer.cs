namespace GSTBLL
{
    /// <summary>Turns the staged holders into the byte[] the server object's insert members take.</summary>
    public static class BinarySerializer
    {
        public static byte[] Serialize(object value)
        {
            return bll_Util.ObjectToByteArray(value);
        }
    }
}
