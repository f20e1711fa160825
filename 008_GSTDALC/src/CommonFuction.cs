using System.Data;

namespace GSTDALC
{
    /// <summary>A DataSet as the byte[] the clients read back (Support.ByteArrayConverter).</summary>
    public class CommonFuction
    {
        public byte[] ObjectToByteArray(DataSet ds)
        {
            return Support.ByteArrayConverter.WriteToBinaryFormat(ds);
        }
    }
}
