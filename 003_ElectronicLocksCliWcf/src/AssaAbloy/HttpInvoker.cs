/*
 * Sends a built request description through HttpWebRequest and returns the response body as a
 * string. Each call first builds the web request from the query-appended URI, with a 15-second
 * timeout and no keep-alive. It then applies the headers and either writes a serialized UTF-8 body
 * or declares an empty one. Only after that is the response read. Failures are logged, with the
 * server's JSON error message when a response came back, and are then rethrown.
 */
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Threading.Tasks;
using ElectronicLocks.Cli.Wcf.AssaAbloy.Models.Responses;
using Newtonsoft.Json;

namespace ElectronicLocks.Cli.Wcf.AssaAbloy
{
    public class HttpInvoker
    {
        private readonly ICliLogger _logger;
        /// <summary>
        /// 15 seconds in milliseconds, which is 15000, because HttpWebRequest.Timeout takes an int
        /// count of milliseconds.
        /// </summary>
        private readonly int _requestTimeout = Convert.ToInt32(TimeSpan.FromSeconds(15).TotalMilliseconds);

        public HttpInvoker(ICliLogger logger)
        {
            _logger = logger;
        }

        /// <summary>
        /// Overload for requests with no typed body, such as the GET and DELETE calls.
        /// </summary>
        public async Task<string> Invoke(AssaAbloyHttpRequest request)
        {
            var httpRequest = CreateHttpWebRequest(request);
            ApplyHeaders(request, httpRequest);
            // A DELETE's empty body is declared, so that Mono sends its headers when the connection opens and not
            // in GetResponse, where a 204 answer closes the connection under the still pending write.
            if (httpRequest.Method != "GET")
                httpRequest.ContentLength = 0;

            return await CommonInvoke(httpRequest);
        }

        /// <summary>
        /// Headers are applied before the body is written, because HttpWebRequest rejects header
        /// changes once its request stream has been opened.
        /// </summary>
        public async Task<string> Invoke<TRequestBody>(AssaAbloyHttpRequest<TRequestBody> request)
        {
            var httpRequest = CreateHttpWebRequest(request);
            ApplyHeaders(request, httpRequest);

            await WriteRequestBody(request, httpRequest);

            return await CommonInvoke(httpRequest);
        }

        private HttpWebRequest CreateHttpWebRequest(AssaAbloyHttpRequest request)
        {
            var httpRequest = (HttpWebRequest)WebRequest.Create(CreateUriWithQueryParams(request));
            // No connection is reused, so every call opens and closes its own.
            httpRequest.KeepAlive = false;

            httpRequest.Timeout = _requestTimeout;

            httpRequest.Method = request.HttpVerb.Method;
            // The URI is built a second time only for the log line, and it equals the one passed
            // to Create.
            Log(httpRequest.Method + " - " + CreateUriWithQueryParams(request));

            return httpRequest;
        }

        private void Log(string message)
        {
            _logger.Log("HttpInvoker", message);
        }

        private async Task WriteRequestBody<TRequestBody>(AssaAbloyHttpRequest<TRequestBody> request,
            HttpWebRequest httpRequest)
        {
            // The body is serialized with the same settings that produced its Content-MD5 header,
            // so the bytes sent match the bytes that were hashed.
            var requestBodyBytes = System.Text.Encoding.UTF8.GetBytes(HttpRequestBuilder.Serialize(request.Body));
            // The length is the UTF-8 byte count, not the character count, so non-ASCII text is
            // sized correctly.
            httpRequest.ContentLength = requestBodyBytes.Length;

            using (var requestStream = httpRequest.GetRequestStream())
            {
                await requestStream.WriteAsync(requestBodyBytes, 0, requestBodyBytes.Length);
            }
        }

        private async Task<string> CommonInvoke(HttpWebRequest httpRequest)
        {
            try
            {
                // GetResponse blocks until a response arrives or the timeout passes; error
                // statuses such as 4xx and 5xx surface as a WebException.
                var httpResponse = (HttpWebResponse)httpRequest.GetResponse();
                using (var responseStream = httpResponse.GetResponseStream())
                using (var reader = new StreamReader(responseStream))
                {
                    return await reader.ReadToEndAsync();
                }
            }
            catch (WebException e)
            {
                // A response is present when the server answered with an error status; it is null
                // for failures such as timeouts or refused connections.
                if (e.Response != null)
                {
                    using (var reader = new StreamReader(e.Response.GetResponseStream()))
                    {
                        // The error body is read as JSON with a "message" field; if it
                        // deserializes to null, the logged response text is empty.
                        var errorResponse = JsonConvert.DeserializeObject<ErrorResponse>(await reader.ReadToEndAsync());
                        Log("error invoking " + httpRequest.RequestUri.PathAndQuery + "; exception: " + e.Message +
                            "; response: " + errorResponse?.Message);
                    }
                }
                else
                {
                    Log("error invoking " + httpRequest.RequestUri.PathAndQuery + "; exception: " + e.Message);
                }

                // The original WebException is rethrown unchanged, so callers still see the status
                // and the stack.
                throw;
            }
        }

        /// <summary>
        /// Date and Content-Type are restricted headers on HttpWebRequest and cannot be added
        /// through its Headers collection, so they are set through their own properties. Every
        /// other pair is added by name.
        /// </summary>
        private void ApplyHeaders(AssaAbloyHttpRequest request, HttpWebRequest httpRequest)
        {
            string[] restrictedHeaders = { "Date", "Content-Type" };

            if (request.Headers.Any(x => x.Item1 == "Date"))
            {
                // Single throws if the name appears twice, so a request carrying two Date entries
                // fails here.
                var date = request.Headers.Single(x => x.Item1 == "Date");
                // The header text is parsed back into a DateTime because the Date property takes
                // one.
                httpRequest.Date = DateTime.Parse(date.Item2);
            }

            if (request.Headers.Any(x => x.Item1 == "Content-Type"))
            {
                var contentType = request.Headers.Single(x => x.Item1 == "Content-Type");
                httpRequest.ContentType = contentType.Item2;
            }

            request.Headers
                .Where(x => !restrictedHeaders.Contains(x.Item1))
                .ToList()
                .ForEach(x => httpRequest.Headers.Add(x.Item1, x.Item2));
        }

        /// <summary>
        /// Pairs are sorted by name so that the URI sent and the path signed in GetAuthHeader,
        /// which calls this same method, are identical. For example, ("encoder","E1") and
        /// ("action","encode") become "?action=encode&amp;encoder=E1". Names and values are joined
        /// as given, with no URL encoding.
        /// </summary>
        public static string CreateUriWithQueryParams(AssaAbloyHttpRequest request)
        {
            var queryParams = request.QueryStringParams
                .OrderBy(x => x.Item1).Select(x => x.Item1 + "=" + x.Item2).ToList();

            if (!queryParams.Any())
                return request.Uri ?? "";

            var queryParamString = string.Join("&", queryParams);
            return request.Uri + "?" + queryParamString;
        }
    }

    /// <summary>
    /// The shape of a server error body; only its message field is read, for logging.
    /// </summary>
    internal class ErrorResponse
    {
        [JsonProperty("message")]
        public string Message { get; set; }
    }
}
