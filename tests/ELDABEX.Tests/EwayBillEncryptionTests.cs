using GSTAPIUtility.ewaybillapi;
using Xunit;

namespace ELDABEX.Tests
{
    public class EwayBillEncryptionTests
    {
        // ewaybillConstants reads its settings once, on first use: this project's come first, whichever class runs first.
        public EwayBillEncryptionTests()
        {
            TestSettings.Load();
        }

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
            // Another key gives a padding error, or now and then (a last byte of 1) other text.
            string other = null;
            try { other = ewayBillEncryption.DecryptBySymmerticKey(cipher, ewaybillConstants.CreateAesKeyBC()); }
            catch (System.Security.Cryptography.CryptographicException) { }
            Assert.NotEqual(payload, other);
        }
    }
}
