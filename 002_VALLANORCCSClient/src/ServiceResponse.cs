/*
 * Loads an HTTP reply into a result object: ServiceResponse records success or parses the error
 * body into ErrorDetails, and GenericServiceResponse also deserialises a successful body into
 * TResult. Each keeps the raw body in ResponseContentString whenever it reads the body.
 * HttpExtensions.ToServiceResponseAsync creates the object and awaits LoadFromResponseAsync before
 * returning it.
 */
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Threading.Tasks;

namespace VALLANOR.CCS.Client {
    public class GenericServiceResponse<TResult> : ServiceResponse where TResult : class {
        /// <summary>
        /// Get the operation result.
        /// </summary>
        public TResult Result { get; protected set; }

        /// <summary>
        /// Override point for the body conversion; by default the entity is read from the d
        /// wrapper.
        /// </summary>
        protected virtual T DeserialiseJson<T>(string jsonContent) {
            return EntityJsonConvert.Deserialize<T>(jsonContent);
        }

        internal override async Task LoadFromResponseAsync(HttpResponseMessage response, object additionalParameter = null) {
            // Failures are handled by the base class error parsing.
            if (!response.IsSuccessStatusCode) {
                await base.LoadFromResponseAsync(response);
            }
            else {
                // Success is set before the body is read, but a deserialisation failure still ends
                // in InvalidResponseContentException, so ToServiceResponseAsync returns no partly
                // loaded response.
                Success = true;
                try {
                    // Unhandle case, in the near future the apis will be upgraded and could have incommpatible data leading to response cannot be convert to the type.
                    var content = await response.Content.ReadAsStringAsync();
                    ResponseContentString = content;
                    Result = this.DeserialiseJson<TResult>(content);
                }
                catch (Exception ex) {
                    throw new InvalidResponseContentException("Server Response could not be deserialised to " + typeof(TResult).Name, ex);
                }
            }
        }
    }

    public class ServiceResponse {
        public bool Success { get; protected set; }

        public string ResponseContentString { get; protected set; }

        /// <summary>
        /// The Service Error detail. If <see cref="Success"/> is <c>True</c>, this property will be empty.
        /// </summary>
        public IEnumerable<ErrorDetails> Errors { get; protected set; } = Enumerable.Empty<ErrorDetails>();

        internal virtual async Task LoadFromResponseAsync(HttpResponseMessage response, object additionalParamenter = null) {
            // A success status sets Success and leaves the body unread, so ResponseContentString
            // stays null.
            if (response.IsSuccessStatusCode) {
                Success = true;
            }
            else {
                try {
                    if (response.Content != null) {
                        var content = await response.Content.ReadAsStringAsync();
                        ResponseContentString = content;
                        // When the body is not a recognisable error object, the whole text becomes
                        // one error with code "unknown".
                        if (!TryParseErrorContentString(content)) {
                            Errors = new List<ErrorDetails>() {
                                new ErrorDetails {
                                    Code = "unknown",
                                    Message = content
                                }
                            };
                        }
                    }
                    else {
                        // Without content, the status name becomes the code, e.g. NotFound with
                        // message "Server response with Not Found".
                        Errors = new List<ErrorDetails>() {
                            new ErrorDetails {
                                Code = response.StatusCode.ToString(),
                                Message = "Server response with " + response.ReasonPhrase
                            }
                        };
                    }
                }
                catch (Exception ex) {
                    throw new InvalidResponseContentException("Could not parse the server response.", ex);
                }
            }
        }

        /// <summary>
        /// Expects {"error":{"code":...,"message":...,"ErrorDetails":[...]}}, accepting error or
        /// Error at the top. Any failure, including a missing root or a blank message, returns
        /// false and leaves Errors unchanged.
        /// </summary>
        protected bool TryParseErrorContentString(string content) {
            try {
                var contentJson = JObject.Parse(content);
                // A missing root leaves errorRoot null, so the next lookup throws and the catch
                // returns false.
                var errorRoot = (contentJson["error"] ?? contentJson["Error"]) as JObject;

                var error = new ErrorDetails {
                    Code = errorRoot["code"]?.ToString(),
                    Message = errorRoot["message"]?.ToString()
                };

                if (string.IsNullOrWhiteSpace(error.Message)) {
                    throw new InvalidOperationException();
                }

                // ErrorDetails is matched ignoring case, but code and message inside each item
                // must be lower-case.
                var innerErrors = errorRoot
                    .GetValue("ErrorDetails", StringComparison.InvariantCultureIgnoreCase)
                    ?.Select(token => new ErrorDetails {
                        Code = token["code"]?.ToString(),
                        Message = token["message"]?.ToString()
                    });

                var errors = new List<ErrorDetails> { error };
                if (innerErrors != null) {
                    errors.AddRange(innerErrors);
                }

                // Keeps the first entry for each code, and the top-level error comes first; with
                // top code X and details X and Y, Errors holds the top-level X, then Y.
                this.Errors = errors.GroupBy(g => g.Code).Select(t => t.First()).ToList();

                return true;
            }
            catch (Exception) {
                return false;
            }
        }
    }

    public class ErrorDetails {
        public string Code { get; set; }
        public string Message { get; set; }
    }
}
