/*
 * Base for the REST clients. Every request passes through SendRequestAsync, which opens a log
 * scope with a fresh message id and calls BeforeSendRequest. It then adds that id as the
 * dhs-messageId header and logs both request and response. BeforeSendRequest runs the subclass's
 * InitClient once per instance and PrepareClientAsync on every call. On top of this sit entity
 * helpers: collection GETs, either single or paged through $top/$skip, PATCH, POST, batched POST
 * as multipart/mixed, and concurrent supporting-document uploads. Entity endpoints come from
 * EntityUtils.GetEntityDescription.
 */
namespace VALLANOR.CCS.Client
{
 using System;
 using System.Collections.Generic;
 using System.Linq;
 using System.Net.Http;
 using System.Text;
 using System.Threading;
 using System.Threading.Tasks;
 using VALLANOR.CCS.Client.Entities;
 using VALLANOR.CCS.Client.Entities.Common;
 using VALLANOR.CCS.Client.Entities.Common.Responses;
 using VALLANOR.CCS.Client.Extensions;
 using VALLANOR.CCS.Client.Helpers;
 using VALLANOR.CCS.Client.Http;
 using VALLANOR.CCS.Client.Utils;

 using Microsoft.Extensions.Logging;

 public abstract class ClientBase
 {
  /// <summary>
  /// One shared PATCH verb instance used by both PatchAsync overloads.
  /// </summary>
  private static HttpMethod PatchMethod = new HttpMethod("PATCH");

  /// <summary>
  /// Set after the first InitClient call so later requests skip it.
  /// </summary>
  private bool _initialized = false;

  protected HttpClient BaseHttpClient { get; set; }

  protected CCSServiceConfiguration ServiceConfiguration { get; set; }

  protected IAuthClient AuthClient { get; }

  protected ILogger Log { get; }

  protected ClientBase(HttpClient httpClient, CCSServiceConfiguration serviceConfiguration, IAuthClient authClient, ILoggerFactory logFactory)
  {
   this.BaseHttpClient = httpClient;
   this.ServiceConfiguration = serviceConfiguration;
   this.AuthClient = authClient;

   // A null factory falls back to an empty logger instead of leaving Log unset.
   Log = logFactory?.CreateLogger("CCS Rest Client") ?? NullLogger<ClientBase>.Empty();
  }
  #region Helper methods
  protected abstract void InitClient();

  private Task BeforeSendRequest()
  {
   // InitClient runs only on the first request; PrepareClientAsync runs on each one, for example
   // to set a current auth header.
   if (!_initialized)
   {
    InitClient();

    _initialized = true;
   }

   return PrepareClientAsync();
  }

  protected abstract Task PrepareClientAsync();
  #endregion

  #region Custom Methods

  protected virtual Task<HttpResponseMessage> SendRequestAsync(HttpMethod method, string endpoint, string jsonContent, CancellationToken cancellationToken = default(CancellationToken))
  {
   // Null or empty JSON becomes null content, so the request is sent with no body.
   return SendRequestAsync(method, endpoint, CreateJsonContent(jsonContent), cancellationToken);
  }

  protected virtual async Task<HttpResponseMessage> SendRequestAsync(HttpMethod method, string endpoint, HttpContent content = null, CancellationToken cancellationToken = default(CancellationToken))
  {
   // The same id goes into the log scope and the dhs-messageId header, so log lines can be matched
   // to the request.
   var messageId = Guid.NewGuid();
   using (Log.BeginScope(new Dictionary<string, object>() { { "MessageId", messageId }, { "Endpoint", endpoint } }))
   {
    Log.LogInformation("Sending HTTP Request {Method} {Endpoint}", method, endpoint);
    // Must finish before SendAsync, because InitClient sets the base address that relative
    // endpoints resolve against.
    await BeforeSendRequest();
    var request = new HttpRequestMessage(method, endpoint)
    {
     Content = content
    };
    request.Headers.TryAddWithoutValidation("dhs-messageId", $"urn:uuid:{messageId}");
    await LogUtils.LogRequestAsync(Log, request);
    var response = await BaseHttpClient.SendAsync(request, cancellationToken);
    await LogUtils.LogResponseAsync(Log, response);
    // Returned whatever its status; each caller decides how to treat failures.
    return response;
   }
  }

  protected virtual HttpContent CreateJsonContent(string jsonContent)
  {
   if (!string.IsNullOrEmpty(jsonContent))
   {
    return new StringContent(jsonContent, Encoding.UTF8, "application/json");
   }

   return null;
  }
  #endregion

  #region Crude methods
  public virtual IFluentCommand<T> For<T>() where T : CCSEntityBase
  {
   return FluentCommandFactory.CreateInstance<T>(this);
  }

  protected virtual async Task<TResponse> GetEntityAsync<TResponse>(string endpoint) where TResponse : ServiceResponse, new()
  {
   var response = await SendRequestAsync(HttpMethod.Get, endpoint);

   return await response.ToServiceResponseAsync<TResponse>();
  }

  public virtual async Task<IEnumerable<T>> GetEntitiesAsync<T>(string queryString = null, CancellationToken cancellationToken = default(CancellationToken)) where T : CCSEntityBase
  {
   var entityDescription = EntityUtils.GetEntityDescription<T>();

   // With Endpoint "Items" and queryString "$top=5" this gives "Items?$top=5"; a null queryString
   // leaves a bare trailing '?'.
   var endpoint = $"{entityDescription.Endpoint}?{queryString}";
   var response = await SendRequestAsync(HttpMethod.Get, endpoint, (HttpContent)null, cancellationToken);
   // Non-success statuses become a ServerErrorException carrying the parsed error body.
   if (!response.IsSuccessStatusCode)
   {
    throw new ServerErrorException(await ServiceResponseHelpers.ParseErrorAsync(response));
   }
   return EntityJsonConvert.ParseCollection<T>(await response.Content.ReadAsStreamAsync());
  }

  public virtual async Task<IEnumerable<T>> GetEntitiesPaginatedAsync<T>(string queryString = null, int pageSize = 100) where T : CCSEntityBase
  {
   // With no base query, the first page requests "Items?&$top=100&$skip=0"; the leading '&' comes
   // from the format below.
   var baseQueryString = queryString ?? "";

   var results = new List<T>();
   var pageIndex = 0;

   // Null on the first pass, so AreTheSame returns false and the first page is always accepted.
   T previousFirstRecord = default(T);

   while (true)
   {
    Task<IEnumerable<T>> CallPageFunc(int index)
    {
     // With pageSize 100: index 0 gives skip 0 and top 100; index 1 gives skip 100 and top 100;
     // index 2 gives skip 200 and top 100.
     var skip = index * pageSize;
     var top = pageSize;
     var query = $"{baseQueryString}&$top={top}&$skip={skip}";

     return this.GetEntitiesAsync<T>(query);
    }
    var pageItemsResult = (await CallPageFunc(pageIndex)).ToList();
    var firstRecord = pageItemsResult.FirstOrDefault();

    // The loop ends on an empty page or on a page whose first record equals the previous page's
    // first. That second check stops a server that ignores $skip from looping forever. A short
    // final page does not end the loop, so one more request follows and returns empty.
    if (firstRecord == null || AreTheSame(previousFirstRecord, firstRecord))
    {
     break;
    }

    pageIndex++;
    previousFirstRecord = firstRecord;
    results.AddRange(pageItemsResult);
   }

   return results;
  }

  internal static bool AreTheSame<T>(T left, T right) where T : CCSEntityBase
  {
   // A null left makes the comparison null, which is not 0, so the result is false.
   return left?.CompareTo(right) == 0;
  }

  public async Task<TResponse> PatchAsync<TEntity, TResponse>(TEntity entity, string endpoint) where TEntity : CCSEntityBase where TResponse : ServiceResponse, new()
  {
   var jsonText = EntityJsonConvert.Serialize(entity);

   var response = await SendRequestAsync(PatchMethod, endpoint, jsonText);

   return await response.ToServiceResponseAsync<TResponse>();
  }

  protected async Task<TResponse> PatchAsync<TResponse>(string endpoint, string jsonContent) where TResponse : ServiceResponse, new()
  {
   var response = await SendRequestAsync(PatchMethod, endpoint, jsonContent);

   return await response.ToServiceResponseAsync<TResponse>();
  }

  public Task<ServiceResponse> PostAsync<TEntity>(TEntity entity) where TEntity : CCSEntityBase
  {
   return PostAsync<TEntity, ServiceResponse>(entity);
  }

  public Task<TResponse> PostAsync<TEntity, TResponse>(TEntity entity) where TEntity : CCSEntityBase where TResponse : ServiceResponse, new()
  {
   var entityDescription = EntityUtils.GetEntityDescription<TEntity>();
   var json = EntityJsonConvert.Serialize(entity);
   return PostAsync<TResponse>(json, entityDescription.Endpoint);
  }

  protected async Task<TResponse> PostAsync<TResponse>(string jsonContent, string endpoint) where TResponse : ServiceResponse, new()
  {
   var response = await SendRequestAsync(HttpMethod.Post, endpoint, jsonContent);

   return await response.ToServiceResponseAsync<TResponse>();
  }

  /// <summary>
  /// Each entity becomes its own JSON part in a multipart/mixed body with a fixed boundary, posted
  /// to the entity endpoint plus "/$batch".
  /// </summary>
  protected async Task<IEnumerable<TResponse>> PostBatchAsync<TEntity, TResponse>(IEnumerable<TEntity> entities) where TEntity : CCSEntityBase where TResponse : ServiceResponse, new()
  {
   var entityDescription = EntityUtils.GetEntityDescription<TEntity>();

   var boundary = "batch_boundary";
   var batchContent = new JsonBatchMultipartContent("mixed", boundary);
   var entitiesList = entities.ToList();

   batchContent.AddRange(entitiesList.Select(SerializeEntity<TEntity, TResponse>));

   var response = await SendRequestAsync(HttpMethod.Post, entityDescription.Endpoint + "/$batch", batchContent);

   try
   {
    var responseMultipart = await response.Content.ReadAsMultipartAsync();
    // Response part i is paired with entity i, so the server must answer with parts in request
    // order and at least one per entity.
    var serviceResponses = await Task.WhenAll(entitiesList.Select(async (e, index) => await (await responseMultipart.Contents[index].ReadAsResponseMessageAsync()).ToServiceResponseAsync<TResponse>(e)));
    return serviceResponses.AsEnumerable();
   }
   catch (Exception ex)
   {
    // Any failure reading or parsing the multipart reply, including a missing part, is wrapped
    // here.
    throw new InvalidResponseContentException("Invalid http response, it could not be read. It might be bad formatted.", ex);
   }
  }

  #endregion

  #region Special methods

  private HttpContent SerializeEntity<TEntity, TResponse>(TEntity entity) where TEntity : CCSEntityBase where TResponse : ServiceResponse, new()
  {
   return CreateJsonContent(entity.ToJson());
  }

  /// <summary>
  /// The documents are posted concurrently to the same endpoint. Each reply is loaded into its own
  /// DocumentUploadServiceResult, and the results are combined into one response.
  /// </summary>
  public async Task<DocumentsUploadServiceResponse> UploadSupportingDocumentsAsync(string endpoint, IEnumerable<SupportingDocument> documents)
  {
   // Runs initialisation and token preparation before the concurrent uploads start.
   await BeforeSendRequest();
   var uploadTasks = await Task.WhenAll(documents.Select(async document =>
   {
    var documentJson = EntityJsonConvert.Serialize(document);
    var response = await SendRequestAsync(HttpMethod.Post, endpoint, documentJson);

    var serviceResponse = new DocumentUploadServiceResult();
    await serviceResponse.LoadFromResponseAsync(response, document);

    return serviceResponse;
   }));

   return DocumentsUploadServiceResponse.CreateResponse(uploadTasks.AsEnumerable());
  }

  #endregion
 }
}
