namespace GSTBLL
{
    /// <summary>Turns the queued rows into the byte[] the server object's members take.</summary>
    public static class binaryformat
    {
        public static void DesirializeObjectToByteArray(object rows, out byte[] bytes)
        {
            bytes = bll_Util.ObjectToByteArray(rows);
        }
    }
}
