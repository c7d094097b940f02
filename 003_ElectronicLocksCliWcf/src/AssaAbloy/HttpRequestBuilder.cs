/*
 * Builds the request description for each lock-server call: creating and ending a session, listing
 * encoders, aborting an encoder, looking up cards and encoding cards. Every builder sets the verb
 * and an absolute URI from the configured base address, then fills in the query pairs and the
 * body. AddStandardHeaders is called last because the signature covers the query and the headers
 * already set. Every request carries a Date header, and body requests also get Content-MD5 and
 * Content-Type. With a session, an Authorization header holds an HMAC-SHA1 over the verb, MD5,
 * content type, date and path with query, keyed by the session's access key.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Security.Cryptography;
using System.Text;
using ElectronicLocks.Cli.Wcf.AssaAbloy.Models.Requests;
using ElectronicLocks.Cli.Wcf.AssaAbloy.Models.Responses;
using ElectronicLocks.Common.Cli.AssaAbloy;
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;

namespace ElectronicLocks.Cli.Wcf.AssaAbloy
{
    public class HttpRequestBuilder
    {
        /// <summary>
        /// When this is set, it fixes the clock used for both the Date header and the validTime
        /// query value; when it is null, local time is used.
        /// </summary>
        public static DateTime? TestableDateTimeNow = null;
        public static DateTime DateTimeNow => TestableDateTimeNow ?? DateTime.Now;
        public const string ContentMd5HeaderName = "Content-MD5";
        public const string ContentTypeHeaderName = "Content-Type";
        public const string ContentTypeHeader = "application/json;charset=utf-8";
        public const string DateHeaderName = "Date";
        public const string AuthorizeHeaderName = "Authorization";
        /// <summary>
        /// Gives a four-digit year, month and day, a literal T, then 24-hour hours and minutes,
        /// with no seconds and no separators.
        /// </summary>
        public const string VisionlineDateFormat = "yyyyMMddTHHmm";

        /// <summary>
        /// Looks up the cards valid for the room at the current minute; CreateJoinerCard takes
        /// cards of this type as joiners.
        /// </summary>
        public static AssaAbloyHttpRequest GetExistingCards(AssaAbloyConfig config, Common.Cli.IssueCardRequest request,
            Session session)
        {
            var uri = "api/v1/cards";
            var httpRequest = new AssaAbloyHttpRequest
            {
                HttpVerb = HttpMethod.Get,
                Uri = new Uri(config.HttpBaseAddress).AbsoluteUri + uri,
            };

            // This replaces the empty list that the property initializer created.
            httpRequest.QueryStringParams = new List<(string, string)>
                { ("guestDoor", request.RoomNumber), ("validTime", DateTimeNow.ToString(VisionlineDateFormat)) };
            AddStandardHeaders(httpRequest, session);

            return httpRequest;
        }

        /// <summary>
        /// Encodes a card for the room that joins the given cards by listing their ids. It asks for
        /// fields=joiners where EncodeGuestCard sends override=true.
        /// </summary>
        public static AssaAbloyHttpRequest<EncodeGuestCardRequestHttpBody> CreateJoinerCard(AssaAbloyConfig config,
            Common.Cli.IssueCardRequest request, Session session, List<Card> existingCards)
        {
            var uri = "api/v1/cards";
            var httpRequest = new AssaAbloyHttpRequest<EncodeGuestCardRequestHttpBody>
            {
                HttpVerb = HttpMethod.Post,
                Uri = new Uri(config.HttpBaseAddress).AbsoluteUri + uri
            };

            httpRequest.QueryStringParams = new List<(string, string)>
            {
                ("action", "encode"),
                ("encoder", request.Encoder),
                ("overwriteValidCard", "true"),
                ("fields", "joiners"),
            };

            httpRequest.Body = new EncodeGuestCardRequestHttpBody
            {
                DoorOperations = new[]
                {
                    new DoorOperation
                    {
                        Operation = "guest",
                        Doors = new List<string> {request.RoomNumber}
                    },
                },
                ExpireTime = request.Expires.ToString(VisionlineDateFormat),
                Format = config.EncodingFormat.ToString(),
                Joiners = existingCards.Select(x => x.Id).ToList(),
            };

            AddStandardHeaders(httpRequest, session);

            return httpRequest;
        }

        /// <summary>
        /// Encodes a standalone guest card; Joiners stays null, so the serializer leaves it out of
        /// the JSON.
        /// </summary>
        public static AssaAbloyHttpRequest<EncodeGuestCardRequestHttpBody> EncodeGuestCard(AssaAbloyConfig config,
            Common.Cli.IssueCardRequest request, Session session)
        {
            var uri = "api/v1/cards";
            var httpRequest = new AssaAbloyHttpRequest<EncodeGuestCardRequestHttpBody>
            {
                HttpVerb = HttpMethod.Post,
                Uri = new Uri(config.HttpBaseAddress).AbsoluteUri + uri
            };

            httpRequest.QueryStringParams = new List<(string, string)>
            {
                ("action", "encode"),
                ("encoder", request.Encoder),
                ("overwriteValidCard", "true"),
                ("override", "true"),
            };

            httpRequest.Body = new EncodeGuestCardRequestHttpBody
            {
                DoorOperations = new[]
                {
                    new DoorOperation
                    {
                        Operation = "guest",
                        Doors = new List<string> {request.RoomNumber}
                    },
                },
                ExpireTime = request.Expires.ToString(VisionlineDateFormat),
                Format = config.EncodingFormat.ToString(),
            };

            AddStandardHeaders(httpRequest, session);

            return httpRequest;
        }

        public static AssaAbloyHttpRequest GetEncoders(AssaAbloyConfig config, Session session)
        {
            var uri = "api/v1/encoders";

            var httpRequest = new AssaAbloyHttpRequest
            {
                HttpVerb = HttpMethod.Get,
                Uri = new Uri(config.HttpBaseAddress).AbsoluteUri + uri,
            };

            AddStandardHeaders(httpRequest, session);

            return httpRequest;
        }

        /// <summary>
        /// This is the only call built without a session: none exists yet, so no Authorization
        /// header is added.
        /// </summary>
        public static AssaAbloyHttpRequest<CreateSessionHttpBody> CreateSession(AssaAbloyConfig config)
        {
            var uri = "api/v1/sessions";

            var httpRequest = new AssaAbloyHttpRequest<CreateSessionHttpBody>
            {
                HttpVerb = HttpMethod.Post,
                Uri = new Uri(config.HttpBaseAddress).AbsoluteUri + uri,
            };

            httpRequest.Body = new CreateSessionHttpBody
            {
                Username = config.Username,
                Password = config.Password,
            };

            AddStandardHeaders(httpRequest);

            return httpRequest;
        }

        /// <summary>
        /// Abort is a POST with an empty object body, which serializes to "{}". It therefore still
        /// gets Content-MD5 and Content-Type, and both enter the signature.
        /// </summary>
        public static AssaAbloyHttpRequest<object> CancelEncoding(AssaAbloyConfig config, Session session,
            string encoderName)
        {
            // The encoder name is appended to the path without escaping.
            var uri = "api/v1/encoders/" + encoderName;

            var httpRequest = new AssaAbloyHttpRequest<object>
            {
                QueryStringParams = new List<(string, string)> { ("action", "abort") },
                HttpVerb = HttpMethod.Post,
                Uri = new Uri(config.HttpBaseAddress).AbsoluteUri + uri,
                Body = new { }
            };

            AddStandardHeaders(httpRequest, session);

            return httpRequest;
        }

        /// <summary>
        /// Ends the session with a DELETE on its id, signed with the same session it ends.
        /// </summary>
        public static AssaAbloyHttpRequest EndSession(AssaAbloyConfig config, Session session)
        {
            var uri = "api/v1/sessions/" + session.Id;

            var httpRequest = new AssaAbloyHttpRequest
            {
                HttpVerb = HttpMethod.Delete,
                Uri = new Uri(config.HttpBaseAddress).AbsoluteUri + uri,
            };

            AddStandardHeaders(httpRequest, session);

            return httpRequest;
        }

        /// <summary>
        /// Headers are replaced, not merged. They are assigned before signing because GetAuthHeader
        /// reads the Date from request.Headers. Authorization is then added to the same list, so it
        /// reaches the request too.
        /// </summary>
        private static void AddStandardHeaders(AssaAbloyHttpRequest request, Session session = null)
        {
            var headers = GetStandardHeaders();
            request.Headers = headers;

            if (session != null)
            {
                // HttpRequest has no body to send, so no content md5 nor content type headers are required in auth header string
                headers.Add((AuthorizeHeaderName, GetAuthHeader(request, session)));
            }
        }

        /// <summary>
        /// The MD5 and Content-Type entries are added before signing, because GetAuthHeader reads
        /// both from request.Headers.
        /// </summary>
        private static void AddStandardHeaders<T>(AssaAbloyHttpRequest<T> request, Session session = null)
        {
            var headers = GetStandardHeaders();
            // The hash covers the same indented camelCase JSON that HttpInvoker writes, so the
            // server can check the body against it.
            headers.Add((ContentMd5HeaderName, Md5Hash(Serialize(request.Body))));
            headers.Add((ContentTypeHeaderName, ContentTypeHeader));
            request.Headers = headers;

            if (session != null)
                headers.Add((AuthorizeHeaderName, GetAuthHeader(request, session)));
        }

        private static List<(string name, string value)> GetStandardHeaders()
        {
            return new List<(string name, string value)>
            {
                (DateHeaderName, Date2String(DateTimeNow)),
            };
        }

        /// <summary>
        /// Both the Content-MD5 header and the body that is sent depend on this exact output, so
        /// any change to the settings or formatting changes both together.
        /// </summary>
        public static string Serialize(object obj)
        {
            return JsonConvert.SerializeObject(obj, Formatting.Indented, JsonSetting);
        }

        public static string Date2String(DateTime d)
        {
            // The "R" format gives the RFC 1123 form ending in GMT; converting to UTC first makes
            // the clock time match that suffix.
            return d.ToUniversalTime().ToString("R", new System.Globalization.DateTimeFormatInfo());
        }

        /// <summary>
        /// Returns the Base64 of the 16-byte MD5 digest, which is 24 characters long.
        /// </summary>
        public static string Md5Hash(string input)
        {
            var md5 = MD5.Create();
            // The body is sent as UTF-8, so the hash is taken over the same UTF-8 bytes.
            var inputBytes = Encoding.UTF8.GetBytes(input);
            var hash = md5.ComputeHash(inputBytes);

            return Convert.ToBase64String(hash);
        }

        /// <summary>
        /// The key and the message are both UTF-8 bytes; the 20-byte SHA-1 digest becomes 28 Base64
        /// characters.
        /// </summary>
        public static string HmacSha1Hash(string stringToSign, string accessKey)
        {
            var key = Encoding.UTF8.GetBytes(accessKey);
            var value = Encoding.UTF8.GetBytes(stringToSign);

            var hash = new HMACSHA1(key);

            return Convert.ToBase64String(hash.ComputeHash(value));
        }

        /// <summary>
        /// A new settings object is built on each read, so no caller can change an instance that
        /// others share.
        /// </summary>
        public static JsonSerializerSettings JsonSetting => new JsonSerializerSettings
        {
            ContractResolver = new DefaultContractResolver
            {
                NamingStrategy = new CamelCaseNamingStrategy()
            },
            NullValueHandling = NullValueHandling.Ignore
        };

        /// <summary>
        /// The string to sign is five parts joined by newlines: verb, Content-MD5, Content-Type,
        /// Date, and path with query. For a signed GET of encoders with a host-only base, the MD5
        /// and type parts are empty, giving "GET\n\n\n&lt;date&gt;\n/api/v1/encoders". The header
        /// value is "AWS ", then the session id, ":", and the signature.
        /// </summary>
        public static string GetAuthHeader(AssaAbloyHttpRequest request, Session session)
        {
            var nl = "\n";

            var httpVerb = request.HttpVerb.ToString();
            var contentMd5 = GetValueOrEmptyString(request, ContentMd5HeaderName);
            var contentType = GetValueOrEmptyString(request, ContentTypeHeaderName);
            var date = GetValueOrEmptyString(request, DateHeaderName);
            // Only the path and query are signed, not the scheme or host, and they come from the
            // same sorted pairs that the invoker sends.
            var pathQuery = new Uri(HttpInvoker.CreateUriWithQueryParams(request)).PathAndQuery;

            string stringToSign = httpVerb + nl + contentMd5 + nl + contentType + nl + date + nl + pathQuery;

            return "AWS " + session.Id + ":" + HmacSha1Hash(stringToSign, session.AccessKey);
        }

        /// <summary>
        /// A missing header gives an empty part in the string to sign; a duplicated name makes
        /// Single throw.
        /// </summary>
        private static string GetValueOrEmptyString(AssaAbloyHttpRequest request, string headerName)
        {
            // some headers are optional
            if (request.Headers.Any(x => x.Item1 == headerName))
                return request.Headers.Single(x => x.Item1 == headerName).Item2;

            return string.Empty;
        }
    }
}
