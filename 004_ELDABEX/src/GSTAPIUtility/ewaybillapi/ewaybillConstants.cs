/*
 * Shared static settings that stay empty strings until assigned, plus two sources of AES key
 * bytes: a fixed padded one and a random one generated on each call.
 */
using System.Security.Cryptography;
using System.Text;

namespace GSTAPIUtility.ewaybillapi
{
  public partial class ewaybillConstants
  {
    public static string base_url = "";
    public static string client_id = "";
    public static string client_secret = "";
    public static string ewbuserid = "";

    public static byte[] GetAppKeyBytes()
    {
        // Pads with spaces and cuts to 32 characters, so a 10-character ASCII value gains 22
        // spaces and gives 32 bytes.
        return Encoding.UTF8.GetBytes("YOUR_APP_KEY".PadRight(32, ' ').Substring(0, 32));
    }

    public static byte[] CreateAesKeyBC()
    {
        RijndaelManaged rijndaelCipher = new RijndaelManaged();
        rijndaelCipher.GenerateKey();
        rijndaelCipher.KeySize = 256;
        rijndaelCipher.BlockSize = 128;
        rijndaelCipher.Mode = CipherMode.ECB;
        rijndaelCipher.Padding = PaddingMode.PKCS7;
        return rijndaelCipher.Key;
    }
  }
}
