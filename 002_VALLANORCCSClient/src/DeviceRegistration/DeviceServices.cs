/*
 * Sends a newly generated RSA public key to the device registration endpoint and turns the reply
 * into a RegistrationDeviceResult. RegisterDeviceAsync (a POST with the payload's activation code)
 * and RefreshDeviceAccessAsync (a PUT with a bearer token from IAuthClient, using the organisation
 * and device from configuration) both go through SendKeyAsync. A successful result carries the new
 * private key as XML, and the caller has to keep it, because the key pair exists only within the
 * call. An error status returns a result rather than throwing; transport failures and unreadable
 * success bodies still throw.
 */
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Security.Cryptography;
using System.Text;
using System.Threading.Tasks;
using VALLANOR.CCS.Client.Extensions;
using Microsoft.IdentityModel.Tokens;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace VALLANOR.CCS.Client.DeviceRegistration
{
    /// <summary>
    /// Activates a device with PRODA and refreshes its key. Each call makes a new RSA key pair and
    /// sends its public half as a JSON Web Key to {DeviceRegistrationEndpointUrl}api/device/v1/register/{device};
    /// activation proves itself with the activation code, a refresh with an access token signed
    /// by the current key.
    /// </summary>
    public class DeviceServices : IDeviceServices
    {
        /// <summary>
        /// Combined with DeviceRegistrationEndpointUrl through new Uri(base, relative), which
        /// replaces the base's last segment when the base does not end in a slash.
        /// </summary>
        private const string RegisterPath = "api/device/v1/register/";

        private readonly CCSServiceConfiguration _configuration;
        private readonly HttpClient _httpClient;
        private readonly IAuthClient _authClient;

        public DeviceServices(CCSServiceConfiguration configuration, HttpClient httpClient, IAuthClient authClient)
        {
            _configuration = configuration;
            _httpClient = httpClient;
            _authClient = authClient;
        }

        public Task<RegistrationDeviceResult> RegisterDeviceAsync(RegistrationDevicePayload payload)
        {
            // No access token is passed, so activation relies only on the activation code in the
            // body.
            return SendKeyAsync(HttpMethod.Post, payload.PRODAOrgId, payload.DeviceName, payload.ActivationCode, null);
        }

        public async Task<RegistrationDeviceResult> RefreshDeviceAccessAsync()
        {
            // The token is fetched first; if that call throws, no key pair is generated and
            // nothing is sent.
            var accessToken = await _authClient.GetAccessTokenAsync();
            return await SendKeyAsync(HttpMethod.Put, _configuration.ProdaOrgId, _configuration.DeviceName, null, accessToken);
        }

        private async Task<RegistrationDeviceResult> SendKeyAsync(HttpMethod method, string orgId, string deviceName, string activationCode, string accessToken)
        {
            // A fresh 2048-bit pair is made on every call and disposed when the block ends. The
            // private half is returned only as PrivateRSAKeysXml on success.
            using (var rsa = new RSACryptoServiceProvider(2048))
            {
                // false exports only the modulus and exponent. These are Base64url-encoded,
                // without padding, for the JWK n and e members.
                var publicKey = rsa.ExportParameters(false);
                var body = new JObject
                {
                    ["orgId"] = orgId,
                    ["key"] = new JObject
                    {
                        ["kty"] = "RSA",
                        ["alg"] = SecurityAlgorithms.RsaSha256,
                        ["use"] = "sig",
                        ["kid"] = deviceName,
                        ["n"] = Base64UrlEncoder.Encode(publicKey.Modulus),
                        ["e"] = Base64UrlEncoder.Encode(publicKey.Exponent)
                    }
                };
                // Only activation has a code. A refresh passes null, so the member is left out of
                // the body.
                if (activationCode != null)
                {
                    body["activationCode"] = activationCode;
                }

                // The device name is percent-escaped into the last path segment, e.g. "my device"
                // becomes "my%20device". A null name gives the bare register path.
                var request = new HttpRequestMessage(method, new Uri(_configuration.UrlCatalog.DeviceRegistrationEndpointUrl, RegisterPath + Uri.EscapeDataString(deviceName ?? "")))
                {
                    Content = new StringContent(body.ToString(Formatting.None), Encoding.UTF8, "application/json")
                };
                // Only the refresh path has a token, so activation is sent with no Authorization
                // header.
                if (accessToken != null)
                {
                    request.Headers.Authorization = new AuthenticationHeaderValue("Bearer", accessToken);
                }

                var response = await _httpClient.SendAsync(request);
                var content = await response.Content.ReadAsStringAsync();
                // On an error status, the new key is discarded with the RSA instance and the
                // parsed errors are returned instead.
                if (!response.IsSuccessStatusCode)
                {
                    return new RegistrationDeviceResult
                    {
                        IsDeviceActivated = false,
                        DeviceName = deviceName,
                        PRODAOrgId = orgId,
                        ErrorMessage = ParseErrors(content, response)
                    };
                }

                // Any deviceStatus other than ACTIVE, compared ignoring case, leaves
                // IsDeviceActivated false even on a success status. A missing deviceName or orgId
                // falls back to the value sent, and DeviceUpdatedOn is local clock time.
                var reply = JObject.Parse(content);
                return new RegistrationDeviceResult
                {
                    IsDeviceActivated = string.Equals((string)reply["deviceStatus"], "ACTIVE", StringComparison.OrdinalIgnoreCase),
                    DeviceName = (string)reply["deviceName"] ?? deviceName,
                    PRODAOrgId = (string)reply["orgId"] ?? orgId,
                    DeviceExpiryOn = (DateTime?)reply["deviceExpiry"],
                    KeyExpiryOn = (DateTime?)reply["keyExpiry"],
                    DeviceUpdatedOn = DateTime.Now,
                    PrivateRSAKeysXml = rsa.ToXmlString2(true)
                };
            }
        }

        /// <summary>
        /// PRODA's error body is {"errors":[{"code":"DE.7","message":"…"}]}; anything else becomes
        /// one entry keyed by the HTTP status code.
        /// </summary>
        private static IDictionary<string, string> ParseErrors(string content, HttpResponseMessage response)
        {
            var errors = new Dictionary<string, string>();
            try
            {
                // A body without errors iterates an empty array. A body that is not a JSON object
                // makes Parse throw a JsonReaderException, which is a JsonException and is
                // swallowed below.
                foreach (var error in JObject.Parse(content)["errors"] ?? new JArray())
                {
                    // A later entry with the same code overwrites an earlier one, and all entries
                    // lacking a code share one key, so only the last of them is kept.
                    errors[(string)error["code"] ?? ""] = (string)error["message"];
                }
            }
            catch (JsonException)
            {
            }

            if (errors.Count == 0)
            {
                // With nothing parsed, the status code becomes the key, e.g. a 500 with an empty
                // body gives {"500": reason phrase}. Otherwise the raw body is the message.
                errors[((int)response.StatusCode).ToString()] = string.IsNullOrWhiteSpace(content) ? response.ReasonPhrase : content;
            }

            return errors;
        }
    }
}
