/*
 * These tests cover token exchange and device key registration against a local TestServer. The
 * server's handler builds each reply from the recorded request, and server.Requests keeps what the
 * client sent. The device tests check both the request (path, method, body, bearer header) and the
 * result the client builds, including the private key it keeps.
 */
using System;
using System.Linq;
using System.Net.Http;
using System.Security.Cryptography;
using System.Text;
using System.Threading.Tasks;
using Microsoft.IdentityModel.Tokens;
using Newtonsoft.Json.Linq;
using VALLANOR.CCS.Client.DeviceRegistration;
using Xunit;

namespace VALLANOR.CCS.Client.Tests
{
    /// <summary>
    /// xUnit creates a new instance for each test and calls Dispose afterwards, so the constructor
    /// and Dispose bracket every test.
    /// </summary>
    public class AuthTests : IDisposable
    {
        // The access token is kept in a process-wide cache: each test starts and leaves it without one.
        public AuthTests() => Dispose();

        public void Dispose() => SimpleCache.Add("access_token", null, TimeSpan.Zero);

        [Fact]
        public async Task AuthClient_GetAccessToken_ExchangesAnAssertionSignedByTheDeviceKeyAndCachesTheToken()
        {
            using (var rsa = new RSACryptoServiceProvider(2048))
            using (var server = new TestServer(r =>
            {
                // Parses the form-encoded body. Pairs are split on "&" and "=", and "+" is turned
                // back into a space before unescaping, because form encoding writes spaces as "+".
                var form = r.Body.Split('&').Select(p => p.Split('=')).ToDictionary(p => p[0], p => Uri.UnescapeDataString(p[1].Replace('+', ' ')));
                var parts = form["assertion"].Split('.');
                // Checks the assertion's JWT signature over "header.payload" with the same RSA
                // key, using SHA-256 with PKCS#1 v1.5 padding (RS256).
                var signed = rsa.VerifyData(Encoding.ASCII.GetBytes(parts[0] + "." + parts[1]), Base64UrlEncoder.DecodeBytes(parts[2]),
                    HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1);
                var claims = JObject.Parse(Base64UrlEncoder.Decode(parts[1]));
                // Only a correctly signed jwt-bearer grant with the expected issuer and subject
                // gets a token. Anything else gets a 400 reply, which would make the first
                // assertion fail.
                return signed && form["grant_type"] == "urn:ietf:params:oauth:grant-type:jwt-bearer"
                    && (string)claims["iss"] == "ORG-1" && (string)claims["sub"] == "DEVICE-1"
                    ? TestServer.Json(200, "{\"access_token\":\"token-1\",\"expires_in\":3600}")
                    : TestServer.Json(400, "{\"error\":\"invalid_grant\"}");
            }))
            {
                var configuration = Clients.Configuration(server.Url);
                configuration.RSAPrivateKeyXml = rsa.ToXmlString(true);
                var authClient = new AuthClient(configuration, new HttpClient());

                // The second call must be served from the cache: the single recorded request on
                // the next line proves the server was asked only once.
                Assert.Equal("token-1", await authClient.GetAccessTokenAsync());
                Assert.Equal("token-1", await authClient.GetAccessTokenAsync());
                Assert.Single(server.Requests);
                server.Requests.TryPeek(out var request);
                Assert.Equal("/mga/sps/oauth/oauth20/token", request.PathAndQuery);
            }
        }

        [Fact]
        public async Task DeviceServices_Register_SendsTheNewPublicKeyAndKeepsItsPrivateHalf()
        {
            // Every request gets this same reply. Its expiries are timestamps, which the asserts
            // expect to come back as plain dates.
            using (var server = new TestServer(r => TestServer.Json(200,
                "{\"orgId\":\"ORG-1\",\"deviceName\":\"DEVICE-2\",\"deviceStatus\":\"ACTIVE\",\"keyStatus\":\"ACTIVE\",\"keyExpiry\":\"2024-06-01T00:00:00\",\"deviceExpiry\":\"2025-03-01T00:00:00\"}")))
            {
                var services = new DeviceServices(Clients.Configuration(server.Url), new HttpClient(), new FakeAuthClient());

                var result = await services.RegisterDeviceAsync(new RegistrationDevicePayload { ActivationCode = "ABC123", DeviceName = "DEVICE-2", PRODAOrgId = "ORG-1" });

                Assert.True(result.IsDeviceActivated);
                Assert.Equal(new DateTime(2024, 6, 1), result.KeyExpiryOn);
                Assert.Equal(new DateTime(2025, 3, 1), result.DeviceExpiryOn);
                server.Requests.TryPeek(out var request);
                Assert.Equal("POST /api/device/v1/register/DEVICE-2", request.Method + " " + request.PathAndQuery);
                var body = JObject.Parse(request.Body);
                Assert.Equal("ABC123", (string)body["activationCode"]);
                Assert.Equal("sig", (string)body["key"]["use"]);
                using (var rsa = new RSACryptoServiceProvider())
                {
                    rsa.FromXmlString(result.PrivateRSAKeysXml);
                    // The modulus sent as the JWK "n" member must match the private key the client
                    // returns, which shows the key it keeps is the one it registered.
                    Assert.Equal((string)body["key"]["n"], Base64UrlEncoder.Encode(rsa.ExportParameters(true).Modulus));
                }
            }
        }

        [Fact]
        public async Task DeviceServices_Refresh_SendsANewKeyWithTheAccessToken()
        {
            using (var server = new TestServer(r => TestServer.Json(200, "{\"orgId\":\"ORG-1\",\"deviceName\":\"DEVICE-1\",\"deviceStatus\":\"ACTIVE\"}")))
            {
                var services = new DeviceServices(Clients.Configuration(server.Url), new HttpClient(), new FakeAuthClient());

                // No payload is passed here; the device name appears only in the path the client
                // builds.
                var result = await services.RefreshDeviceAccessAsync();

                Assert.True(result.IsDeviceActivated);
                Assert.NotNull(result.PrivateRSAKeysXml);
                server.Requests.TryPeek(out var request);
                Assert.Equal("PUT /api/device/v1/register/DEVICE-1", request.Method + " " + request.PathAndQuery);
                Assert.Equal("Bearer test-token", request.Headers["Authorization"]);
                // A refresh sends a new key but no activation code.
                Assert.Null(JObject.Parse(request.Body)["activationCode"]);
            }
        }

        [Fact]
        public async Task DeviceServices_Refused_GivesPRODAsErrorCodes()
        {
            // The refusal comes as an "errors" array of code and message pairs.
            using (var server = new TestServer(r => TestServer.Json(400, "{\"errors\":[{\"code\":\"DE.7\",\"message\":\"Activation code does not match\"}]}")))
            {
                var services = new DeviceServices(Clients.Configuration(server.Url), new HttpClient(), new FakeAuthClient());

                var result = await services.RegisterDeviceAsync(new RegistrationDevicePayload { ActivationCode = "WRONG", DeviceName = "DEVICE-2", PRODAOrgId = "ORG-1" });

                Assert.False(result.IsDeviceActivated);
                // ErrorMessage is keyed by error code and holds the message text.
                Assert.Equal("Activation code does not match", result.ErrorMessage["DE.7"]);
                // When registration is refused, no private key is handed back.
                Assert.Null(result.PrivateRSAKeysXml);
            }
        }
    }
}
