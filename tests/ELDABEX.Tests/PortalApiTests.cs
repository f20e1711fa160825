/*
 * Calls the portal and map clients over the network: a sign-in, a taxpayer search, a GSTR-3B save
 * and then get under a session built from the sign-in's token and key, and a distance lookup. The
 * constructor's call to TestSettings.Load forces TestSettings' static constructor to run first,
 * which swaps the configuration every client reads. Results are judged by error_cd and the
 * returned data.
 */
using System.Configuration;
using System.Reflection;
using ELDABEX.API;
using ELDABEX.API.Auth;
using ELDABEX.API.GSTR3B;
using GSTAPIUtility.Map;
using Newtonsoft.Json;
using Xunit;

namespace ELDABEX.Tests
{
    /// <summary>
    /// The GST portal client's jobs (public sign-in, taxpayer search, GSTR-3B save and get) against
    /// stubs/gstportal and the distance lookup against stubs/maps, which .ci/services starts, at the
    /// addresses this project's app.config names.
    /// </summary>
    public class PortalApiTests
    {
        private const string Gstin = "27AABCA1234K1ZY";
        /// <summary>
        /// These only receive the out values that every client call writes; no test reads them.
        /// </summary>
        private long req, res;

        public PortalApiTests()
        {
            TestSettings.Load();
        }

        /// <summary>
        /// Builds a fresh client on each call, so a second sign-in starts with no token or key left
        /// over from the first.
        /// </summary>
        private ELDABEXPublicAPIAuthClient SignIn(string password, out ELDABEXResult<TokenResponseModel> result)
        {
            ELDABEXPublicAPIAuthClient client = new ELDABEXPublicAPIAuthClient(password, "asha.traders");
            result = client.CommonAPIAuthentication("txn-signin", out req, out res);
            return client;
        }

        [Fact]
        public void Sign_in_keeps_the_auth_token_and_opens_the_session_key_and_a_wrong_password_gets_neither()
        {
            ELDABEXResult<TokenResponseModel> result;
            ELDABEXPublicAPIAuthClient client = SignIn("wgst-portal", out result);
            // In error_cd, "1" marks success and "0" failure, as the two halves of this test
            // assert. A good sign-in also leaves a 32-byte session key.
            Assert.Equal("1", result.error_cd);
            Assert.False(string.IsNullOrEmpty(client.AuthToken));
            Assert.Equal(32, client.DecryptedKey.Length);

            client = SignIn("not-the-password", out result);
            Assert.Equal("0", result.error_cd);
            // A refused sign-in leaves both AuthToken and DecryptedKey null.
            Assert.Null(client.AuthToken);
            Assert.Null(client.DecryptedKey);
        }

        [Fact]
        public void Taxpayer_search_decodes_a_known_GSTIN_and_reports_an_unknown_one()
        {
            ELDABEXPublicAPIClient client = new ELDABEXPublicAPIClient();
            ELDABEXResult<API.PublicAPI.SearchTaxpayer> found = client.SearchTaxpayerAPI("txn-search", out req, out res, Gstin);
            Assert.Equal(Gstin, found.data.gstin);
            Assert.Equal("Asha Traders Private Limited", found.data.name);
            Assert.Equal("Active", found.data.status);

            ELDABEXResult<API.PublicAPI.SearchTaxpayer> unknown = client.SearchTaxpayerAPI("txn-search", out req, out res, "27AAAAA0000A1Z5");
            Assert.Null(unknown.data);
            Assert.Equal("0", unknown.error_cd);
        }

        [Fact]
        public void GSTR3B_saved_under_a_signed_in_session_comes_back_from_the_portal()
        {
            ELDABEXResult<TokenResponseModel> signin;
            ELDABEXPublicAPIAuthClient signedIn = SignIn("wgst-portal", out signin);
            // The session client gets the sign-in's user name, token and session key copied from
            // the public client, and the save and get below run under it.
            ELDABEXAuthClient session = new ELDABEXAuthClient(signedIn.Username, Gstin) { AuthToken = signedIn.AuthToken, DecryptedKey = signedIn.DecryptedKey };
            GSTR3BApiClient gstr3b = new GSTR3BApiClient(session, Gstin, "042024");
            GSTR3B_SAVETOTAL form = new GSTR3B_SAVETOTAL
            {
                gstin = Gstin,
                ret_period = "042024",
                sup_details = new GSTR3B_SAVE_SupDetails { osup_det = new GSTR3B_SAVE_OsupDet { txval = 250000.5, iamt = 45000.09 } }
            };

            // Save runs before the get, and the get's reply is compared with what was saved, so
            // the order of the two calls matters.
            ELDABEXResult<PutInfo> saved = gstr3b.Save(JsonConvert.SerializeObject(form), "txn-save", out req, out res);
            Assert.False(string.IsNullOrEmpty(saved.Data.reference_id));

            ELDABEXResult<GSTR3B_GETTOTAL> got = gstr3b.GetGSTR3BDetails("txn-get", out req, out res);
            Assert.Equal("042024", got.Data.ret_period);
            Assert.Equal(250000.5, got.Data.sup_details.osup_det.txval);
            Assert.Equal(45000.09, got.Data.sup_details.osup_det.iamt);
        }

        [Fact]
        public void Distance_lookup_reads_the_driving_distance_between_two_places()
        {
            MapObject map = new MapApiClient("Mumbai", "Pune").GetResult();
            Element element = map.rows[0].elements[0];
            Assert.Equal("OK", element.status);
            // Accepts any distance.value from 100000 to 150000 inclusive, not one exact figure.
            Assert.InRange(element.distance.value, 100000, 150000);
            Assert.Equal("Pune, Maharashtra, India", map.destination_addresses[0]);
        }
    }

    /// <summary>
    /// The runner (-noappdomain) reads its own .config, not this assembly's. Mono's settings come from
    /// the Configuration its ClientConfigurationSystem keeps (field cfg): that becomes
    /// ELDABEX.Tests.dll.config before a client reads a setting.
    /// </summary>
    internal static class TestSettings
    {
        /// <summary>
        /// Runs once, the first time Load is called. It opens the file at this assembly's path plus
        /// .config, then uses reflection to put it into the private cfg field of
        /// ConfigurationManager's private static configSystem. If either private field is absent,
        /// GetField returns null and the chain throws. Every later use of TestSettings then fails
        /// with a TypeInitializationException.
        /// </summary>
        static TestSettings()
        {
            ExeConfigurationFileMap map = new ExeConfigurationFileMap { ExeConfigFilename = typeof(TestSettings).Assembly.Location + ".config" };
            object system = typeof(ConfigurationManager).GetField("configSystem", BindingFlags.Static | BindingFlags.NonPublic).GetValue(null);
            system.GetType().GetField("cfg", BindingFlags.Instance | BindingFlags.NonPublic).SetValue(system, ConfigurationManager.OpenMappedExeConfiguration(map, ConfigurationUserLevel.None));
        }

        /// <summary>
        /// Does nothing itself: calling it only triggers the static constructor, so each test class
        /// calls it before its first client reads a setting.
        /// </summary>
        public static void Load()
        {
        }
    }
}
