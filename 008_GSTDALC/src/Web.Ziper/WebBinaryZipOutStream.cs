using System.IO;
using ICSharpCode.SharpZipLib.BZip2;

namespace Web.Ziper.BZip2
{
    /// <summary>The BZip2 compressing stream DataSetCodec serialises into (SharpZipLib's BZip2OutputStream).</summary>
    public class WebBinaryZipOutStream : BZip2OutputStream
    {
        public WebBinaryZipOutStream(Stream stream) : base(stream)
        {
        }
    }
}
