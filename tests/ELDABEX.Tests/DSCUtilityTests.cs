/*
 * Checks two DSCUtility helpers against values made outside .NET. The EVC signature of a JSON
 * payload must equal a fixed HMAC result and must change when the second argument changes. A
 * SHA-256 signature must verify against a certificate file for the text that was signed, and must
 * fail for a text that differs only in its period.
 */
using System.IO;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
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
            // A different second argument must give a different signature, which shows that this
            // argument takes part in the key.
            Assert.NotEqual(signature, DSCUtility.SignFileWithEVC("AAAAA0000A", "654321", json));
        }

        [Fact]
        public void VerifySignatureLanrorio_checks_a_SHA256_signature_against_a_certificate_without_its_private_key()
        {
            // The certificate is loaded from a Keys folder next to the assembly holding
            // DSCUtility, so the .cer file must be copied to the build output. A .cer file carries
            // only the public key.
            X509Certificate2 cert = new X509Certificate2(Path.Combine(Path.GetDirectoryName(typeof(DSCUtility).Assembly.Location), "Keys", "gstportal-stand-in.cer"));
            byte[] hash = new SHA256Managed().ComputeHash(Encoding.UTF8.GetBytes("GSTR-3B 042024 27AABCA1234K1ZY"));
            // Made apart from .NET with the stand-in's private key (openssl dgst -sha256 -sign
            // stubs/gstportal/private_key.pem) over the same text.
            byte[] signature = System.Convert.FromBase64String(
                "QrQB9yoLaGaLt/253jJzXrmxnQ1EdQTj7sWGusFaDfq3ig1u8pJ9jDUS2kMWQM7Qwb/R+6nWL/c1+pVdDYodVbCVlBx3BG5sJzNrFE1uyTt25q/7" +
                "fSLmKwjxkGOwRDoV9ohVdoR7nesMuOzBkESywkf1a391LXaMc30UJyh3+ZKgiiM2PdQF/ORUgm0xt6qmRVdhE09MM1IpuStimTDf41XaqOq/fmhy" +
                "PYN1lCG4yZ+KN1JgkA9PS8/dxTb+1gW77r1ihVoGVqGjz/M0Ffw4KHQGpWsNO4bBcoAopH6ohjuQUt3OXjr6dNhcqpbWf+kup8unSMDaOkrukl2sPp4nNw==");

            Assert.True(DSCUtility.VerifySignatureLanrorio(hash, signature, cert));
            // The same signature over the hash of a text that differs only in the period (052024
            // instead of 042024) must be refused.
            Assert.False(DSCUtility.VerifySignatureLanrorio(new SHA256Managed().ComputeHash(Encoding.UTF8.GetBytes("GSTR-3B 052024 27AABCA1234K1ZY")), signature, cert));
        }
    }
}
