using System.IO;
using ICSharpCode.SharpZipLib.BZip2;

namespace Web.Ziper.BZip2
{
    /// <summary>The BZip2 decompressing stream DataSetCodec deserialises from (SharpZipLib's BZip2InputStream).</summary>
    public class WebBinaryZipInStream : BZip2InputStream
    {
        public WebBinaryZipInStream(Stream stream) : base(stream)
        {
        }
    }
}
