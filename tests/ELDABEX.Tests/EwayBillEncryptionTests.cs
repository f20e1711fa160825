using GSTAPIUtility.ewaybillapi;
using Xunit;

namespace ELDABEX.Tests
{
    public class EwayBillEncryptionTests
    {
        [Fact]
        public void Aes_round_trip_with_a_key_from_CreateAesKeyBC()
        {
            byte[] key = ewaybillConstants.CreateAesKeyBC();
            Assert.Equal(32, key.Length);
            const string payload = "{\"ewbNo\":131008581234,\"cancelRsnCode\":2,\"cancelRmrk\":\"Cancelled\"}";

            string cipher = ewayBillEncryption.EncryptBySymmerticKey(payload, key);

            Assert.NotEqual(payload, cipher);
            Assert.Equal(payload, ewayBillEncryption.DecryptBySymmerticKey(cipher, key));
            Assert.Equal(payload, System.Text.Encoding.UTF8.GetString(ewayBillEncryption.AesDecrypt(cipher, key)));
            Assert.ThrowsAny<System.Security.Cryptography.CryptographicException>(
                () => ewayBillEncryption.DecryptBySymmerticKey(cipher, ewaybillConstants.CreateAesKeyBC()));
        }
    }
}
