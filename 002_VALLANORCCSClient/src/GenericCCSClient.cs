/*
 * ClientBase implementation for the dhs REST service. InitClient runs once and writes the base
 * address, the fixed dhs-* audit headers from configuration and a JSON Accept header into the
 * HttpClient's default headers. PrepareClientAsync runs before every request and sets a bearer
 * Authorization header from IAuthClient. Because default headers are changed, every other user of
 * the same HttpClient instance sends them too.
 */
namespace VALLANOR.CCS.Client
{
 using System;
 using System.Net.Http.Headers;
 using System.Threading.Tasks;
 using VALLANOR.CCS.Client.Extensions;
 using VALLANOR.CCS.Client.Utils;

 using Microsoft.Extensions.Logging;
 using Microsoft.IdentityModel.Tokens;

 public class GenericCCSClient : ClientBase
 {
  public GenericCCSClient(
    System.Net.Http.HttpClient httpClient,
    CCSServiceConfiguration serviceConfiguration,
    IAuthClient authClient,
    ILoggerFactory loggerFactory)
    : base(httpClient, serviceConfiguration, authClient, loggerFactory)


  {
  }

  protected override void InitClient()
  {
   Log.LogInformation("Initialising HTTP Client");

   // HttpClient rejects BaseAddress changes after it has sent a request, so this must happen
   // before the instance is used elsewhere.
   this.BaseHttpClient.BaseAddress = this.ServiceConfiguration.UrlCatalog.RestEndpointUrl;
   this.BaseHttpClient.DefaultRequestHeaders.Add("dhs-processMode", ServiceConfiguration.ProcessMode);
   this.BaseHttpClient.DefaultRequestHeaders.Add("dhs-subjectId", ServiceConfiguration.ProviderId);
   // Product name and version are joined with a single space.
   this.BaseHttpClient.DefaultRequestHeaders.Add("dhs-productId", $"{this.ServiceConfiguration.ProductName} {this.ServiceConfiguration.ProductVersion}");
   this.BaseHttpClient.DefaultRequestHeaders.Add("dhs-audit-authPersonId", ServiceConfiguration.PersonnelId);
   this.BaseHttpClient.DefaultRequestHeaders.Add("dhs-auditId", this.ServiceConfiguration.ServiceId);
   // These GUIDs are created once at initialisation, so every request carries the same default
   // values; ClientBase also adds its own per-request dhs-messageId.
   this.BaseHttpClient.DefaultRequestHeaders.Add("dhs-messageId", "urn:uuid:" + Guid.NewGuid());
   this.BaseHttpClient.DefaultRequestHeaders.Add("dhs-correlationId", "uuid:" + Guid.NewGuid());
   this.BaseHttpClient.DefaultRequestHeaders.Add("dhs-subjectIdType", "http://ns.humanservices.gov.au/audit/type/proda");
   this.BaseHttpClient.DefaultRequestHeaders.Add("dhs-auditIdType", "http://ns.humanservices.gov.au/audit/type/provider");

   this.BaseHttpClient.DefaultRequestHeaders.Accept.Add(new MediaTypeWithQualityHeaderValue("application/json"));

   LogUtils.LogHeaders(Log, this.BaseHttpClient.DefaultRequestHeaders);
  }

  protected override async Task PrepareClientAsync()
  {
   // The token may come from SimpleCache, so this usually makes no network call.
   var token = await AuthClient.GetAccessTokenAsync();
   this.BaseHttpClient.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("Bearer", token);
  }
 }
}
