using System.Text;
using GSTAPIUtility;
using Xunit;

namespace ELDABEX.Tests
{
    public class DSCUtilityTests
    {
        [Fact]
        public void SignFileWithEVC_is_the_HMAC_SHA256_of_the_base64_payload()
        {
            byte[] json = Encoding.UTF8.GetBytes("{\"gstin\":\"27AAAAA0000A1Z5\",\"ret_period\":\"042017\"}");

            string signature = DSCUtility.SignFileWithEVC("AAAAA0000A", "123456", json);

            // Computed apart from .NET (Python hmac/hashlib): key "AAAAA0000A" + "GSP" + "123456",
            // message = base64 of the payload, result in base64.
            Assert.Equal("URPVMQy0zQT+DQDzdxU5gOaRQBzgWyXUWp74VyEGGgU=", signature);
            Assert.NotEqual(signature, DSCUtility.SignFileWithEVC("AAAAA0000A", "654321", json));
        }
    }
}
