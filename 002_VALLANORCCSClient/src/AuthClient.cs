/*
 * Obtains an OAuth access token by signing a JWT with the configured RSA private key and
 * exchanging it at the token endpoint with the jwt-bearer grant. GetAccessTokenAsync checks
 * SimpleCache first. On a miss it builds the assertion through CreateJwt and
 * CreateRsaSigningCredentials, posts the form and reads access_token from the JSON reply. It then
 * caches that token for one hour. A non-success reply throws an Exception whose message is the
 * response body. The cache key matches the one AccessTokenHelper reads, so tokens cached here are
 * visible there.
 */
namespace VALLANOR.CCS.Client
{
 using System;
 using System.Collections.Generic;
 using System.IdentityModel.Tokens.Jwt;
 using System.Net.Http;
 using System.Security.Claims;
 using System.Security.Cryptography;
 using System.Threading.Tasks;
 using VALLANOR.CCS.Client.Extensions;
 using Microsoft.IdentityModel.Tokens;
 using Newtonsoft.Json.Linq;

 public class AuthClient : IAuthClient
 {
  /// <summary>
  /// Serves both as the cache key and as the JSON field name read from the token response.
  /// </summary>
  const string AccessTokenCacheKey = "access_token";

  CCSServiceConfiguration Configuration { get; set; }

  HttpClient httpClient { get; set; }

  public AuthClient(CCSServiceConfiguration configuration, HttpClient httpClient)
  {
   this.Configuration = configuration;
   this.httpClient = httpClient;
  }

  public async Task<string> GetAccessTokenAsync()
  {
   var cachedAccessToken = SimpleCache.GetCacheOrNull<string>(AccessTokenCacheKey);
   if (!string.IsNullOrWhiteSpace(cachedAccessToken))
   {
    return cachedAccessToken;
   }


   var jwt = CreateJwt();

   // The path is appended with no separator, so AccessTokenEndpointUrl must end with a slash.
   var aucExchangeUrl = $"{Configuration.UrlCatalog.AccessTokenEndpointUrl}mga/sps/oauth/oauth20/token";

   var request = new HttpRequestMessage(HttpMethod.Post, aucExchangeUrl);
   request.Content = new FormUrlEncodedContent(new[]
   {
    new KeyValuePair<string, string>("client_id", Configuration.ClientId),
    new KeyValuePair<string, string>("grant_type", "urn:ietf:params:oauth:grant-type:jwt-bearer"),
    new KeyValuePair<string, string>("assertion", jwt)
   });

   var response = await httpClient.SendAsync(request);
   if (response.IsSuccessStatusCode)
   {
    var postContent = await response.Content.ReadAsStringAsync();
    var jsonObject = JObject.Parse(postContent);
    var acessToken = jsonObject[AccessTokenCacheKey].ToString();




    // The lifetime is a fixed hour; any expiry value in the response is not read.
    SimpleCache.Add(AccessTokenCacheKey, acessToken, TimeSpan.FromHours(1));
    return acessToken;
   }

   throw new Exception(await response.Content.ReadAsStringAsync());
  }

  public string CreateJwt()
  {
   var prodaOrgId = Configuration.ProdaOrgId;
   var deviceName = Configuration.DeviceName;

   var audience = "https://proda.humanservices.gov.au";

   var handler = new JwtSecurityTokenHandler();
   var signingCredentials = CreateRsaSigningCredentials();
   // Issuer is the org id, the subject is the device name, NameIdentifier is a fresh GUID per
   // call, there is no not-before, and expiry is two days from now.
   var token = handler.CreateJwtSecurityToken(
    prodaOrgId,
    audience,
    new ClaimsIdentity(new[]
    {
     new Claim(ClaimTypes.NameIdentifier, Guid.NewGuid().ToString()),
     new Claim(JwtRegisteredClaimNames.Sub, deviceName)
    }),
    null,
    DateTime.UtcNow.AddDays(2),
    null,
    signingCredentials);

   return handler.WriteToken(token);
  }

  private SigningCredentials CreateRsaSigningCredentials()
  {
   // Null or empty key XML fails here, before any RSA object is created.
   if (string.IsNullOrEmpty(Configuration.RSAPrivateKeyXml))
   {
    throw new ArgumentNullException("The privade keys were not provided. Check if the device was activated.");
   }
   var rsa = RSA.Create();
   rsa.FromXmlString2(Configuration.RSAPrivateKeyXml);
   // KeyId becomes the kid in the JWT header, naming the device whose key signed it.
   var key = new RsaSecurityKey(rsa)
   {
    KeyId = Configuration.DeviceName
   };
   return new SigningCredentials(key, SecurityAlgorithms.RsaSha256);
  }
 }
}
