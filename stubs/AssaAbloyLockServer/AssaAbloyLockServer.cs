// Stand-in for an AssaAbloy lock server, a server that is not here. It listens at the HTTP base address given on its
// command line (the address that the AssaAbloy settings screen stores), with the user name, password and encoders
// given there too, and serves the api/v1 calls that 003's AssaAbloyVendorApi makes:
//   POST   api/v1/sessions                       {username, password} -> {id, accessKey}
//   DELETE api/v1/sessions/{id}
//   GET    api/v1/encoders                        -> [{id}]
//   POST   api/v1/encoders/{id}?action=abort
//   GET    api/v1/cards?guestDoor=&validTime=     -> the valid cards of the door at that time
//   POST   api/v1/cards?action=encode&encoder=... {expireTime, format, doorOperations, joiners}
// Every call but the first is signed: "Authorization: AWS {session id}:{signature}", the signature being the Base64
// HMAC-SHA1, keyed with the session's access key, of verb, Content-MD5, Content-Type, Date and path with query, one a
// line; a call with a body carries its Content-MD5. A call that fails these checks is refused (401 or 400, with a
// JSON "message"). It keeps the cards it encoded: a guest card with override=true cancels the door's valid cards,
// a joiner card (fields=joiners) is valid beside the cards it joins. It prints each card it encodes.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Security.Cryptography;
using System.Text;
using System.Threading;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Newtonsoft.Json.Serialization;

namespace AssaAbloyLockServer
{
    public class Card
    {
        public string Id { get; set; }
        public List<string> Doors { get; set; }
        public string ExpireTime { get; set; }
        public string Format { get; set; }
        public string Encoder { get; set; }
        public List<string> Joiners { get; set; }
        public bool Cancelled { get; set; }
    }

    public class LockServer
    {
        private const string TimeFormat = "yyyyMMddTHHmm";
        private static readonly string[] Formats = { "RFID48", "TLCode" };
        private static readonly JsonSerializerSettings Json = new JsonSerializerSettings
        {
            ContractResolver = new DefaultContractResolver { NamingStrategy = new CamelCaseNamingStrategy() },
            NullValueHandling = NullValueHandling.Ignore
        };

        private readonly HttpListener _listener = new HttpListener();
        private readonly string _basePath;
        private readonly string _username, _password;
        private readonly List<string> _encoders;
        private readonly TextWriter _out;
        private readonly Dictionary<string, string> _sessions = new Dictionary<string, string>();
        private readonly List<Card> _cards = new List<Card>();

        public LockServer(string baseAddress, string username, string password, IEnumerable<string> encoders, TextWriter output)
        {
            var prefix = baseAddress.EndsWith("/") ? baseAddress : baseAddress + "/";
            _listener.Prefixes.Add(prefix);
            _basePath = new Uri(prefix).AbsolutePath;
            _username = username;
            _password = password;
            _encoders = encoders.ToList();
            _out = TextWriter.Synchronized(output);
        }

        public void Start()
        {
            _listener.Start();
            new Thread(Serve) { IsBackground = true }.Start();
        }

        public void Stop() => _listener.Stop();

        private void Serve()
        {
            while (_listener.IsListening)
            {
                HttpListenerContext context;
                try
                {
                    context = _listener.GetContext();
                }
                catch (HttpListenerException)
                {
                    return;
                }
                catch (ObjectDisposedException)
                {
                    return;
                }

                int status;
                object body;
                try
                {
                    lock (_cards)
                        (status, body) = Handle(context.Request);
                }
                catch (Exception ex)
                {
                    (status, body) = (500, Error(ex.Message));
                }

                var bytes = body == null ? new byte[0] : Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(body, Json));
                context.Response.StatusCode = status;
                context.Response.ContentType = "application/json;charset=utf-8";
                context.Response.ContentLength64 = bytes.Length;
                context.Response.OutputStream.Write(bytes, 0, bytes.Length);
                context.Response.Close();
            }
        }

        private static object Error(string message) => new { message };

        private (int, object) Handle(HttpListenerRequest request)
        {
            string content;
            using (var reader = new StreamReader(request.InputStream, Encoding.UTF8))
                content = reader.ReadToEnd();

            var path = request.Url.AbsolutePath.Substring(_basePath.Length).TrimEnd('/');
            var verb = request.HttpMethod;
            var query = request.QueryString;

            if (content.Length > 0)
            {
                var md5 = Convert.ToBase64String(MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(content)));
                if (request.Headers["Content-MD5"] != md5)
                    return (400, Error("Content-MD5 does not match the body"));
            }
            if (string.IsNullOrEmpty(request.Headers["Date"]))
                return (400, Error("the Date header is missing"));

            if (verb == "POST" && path == "api/v1/sessions")
                return CreateSession(content);

            var session = CheckSignature(request);
            if (session == null)
                return (401, Error("the request is not signed by an open session"));

            if (verb == "DELETE" && path == "api/v1/sessions/" + session)
            {
                _sessions.Remove(session);
                return (204, null);
            }
            if (verb == "GET" && path == "api/v1/encoders")
                return (200, _encoders.Select(x => new { id = x }));
            if (verb == "POST" && path.StartsWith("api/v1/encoders/") && query["action"] == "abort")
            {
                var encoder = path.Substring("api/v1/encoders/".Length);
                if (!_encoders.Contains(encoder))
                    return (404, Error("no encoder " + encoder));
                _out.WriteLine($"Encoding on {encoder} aborted");
                return (200, new { });
            }
            if (verb == "GET" && path == "api/v1/cards")
            {
                if (!DateTime.TryParseExact(query["validTime"], TimeFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, out var at))
                    return (400, Error("validTime must be written " + TimeFormat));
                return (200, ValidCards(query["guestDoor"], at));
            }
            if (verb == "POST" && path == "api/v1/cards" && query["action"] == "encode")
                return Encode(query["encoder"], query["fields"] == "joiners", query["override"] == "true", content);

            return (404, Error(verb + " " + path + " is not served"));
        }

        private (int, object) CreateSession(string content)
        {
            var credentials = JObject.Parse(content);
            if ((string)credentials["username"] != _username || (string)credentials["password"] != _password)
                return (401, Error("wrong user name or password"));

            var id = Guid.NewGuid().ToString("N");
            var key = new byte[20];
            using (var random = RandomNumberGenerator.Create())
                random.GetBytes(key);
            _sessions[id] = Convert.ToBase64String(key);
            return (201, new { id, accessKey = _sessions[id] });
        }

        /// <summary>The id of the open session that signed the request, or null.</summary>
        private string CheckSignature(HttpListenerRequest request)
        {
            var authorization = request.Headers["Authorization"] ?? "";
            var colon = authorization.IndexOf(':');
            if (!authorization.StartsWith("AWS ") || colon < 0)
                return null;
            var id = authorization.Substring(4, colon - 4);
            if (!_sessions.TryGetValue(id, out var accessKey))
                return null;

            var stringToSign = string.Join("\n", request.HttpMethod, request.Headers["Content-MD5"] ?? "",
                request.Headers["Content-Type"] ?? "", request.Headers["Date"], request.RawUrl);
            var signature = Convert.ToBase64String(new HMACSHA1(Encoding.UTF8.GetBytes(accessKey)).ComputeHash(Encoding.UTF8.GetBytes(stringToSign)));
            return signature == authorization.Substring(colon + 1) ? id : null;
        }

        private List<Card> ValidCards(string door, DateTime at)
        {
            return _cards.Where(x => !x.Cancelled && x.Doors.Contains(door)
                                     && DateTime.ParseExact(x.ExpireTime, TimeFormat, CultureInfo.InvariantCulture) > at).ToList();
        }

        private (int, object) Encode(string encoder, bool joiner, bool overrides, string content)
        {
            if (!_encoders.Contains(encoder))
                return (404, Error("no encoder " + encoder));

            var body = JObject.Parse(content);
            var doors = (body["doorOperations"] ?? new JArray()).Where(x => (string)x["operation"] == "guest")
                .SelectMany(x => x["doors"]?.Values<string>() ?? Enumerable.Empty<string>()).ToList();
            var expireTime = (string)body["expireTime"];
            var format = (string)body["format"];
            if (doors.Count == 0)
                return (400, Error("a guest card needs a door"));
            if (!DateTime.TryParseExact(expireTime, TimeFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, out var expires))
                return (400, Error("expireTime must be written " + TimeFormat));
            if (!Formats.Contains(format))
                return (400, Error("unknown card format " + format));

            var joiners = joiner ? body["joiners"]?.Values<string>().ToList() ?? new List<string>() : null;
            if (joiner && joiners.Any(id => !_cards.Any(x => x.Id == id && !x.Cancelled && doors.All(x.Doors.Contains))))
                return (400, Error("a joiner card joins only valid cards of its doors"));

            var cancelled = new List<Card>();
            if (!joiner && overrides)
            {
                cancelled = _cards.Where(x => !x.Cancelled && x.Doors.Intersect(doors).Any()).ToList();
                cancelled.ForEach(x => x.Cancelled = true);
            }

            var card = new Card
            {
                Id = (_cards.Count + 1).ToString(), Doors = doors, ExpireTime = expireTime, Format = format, Encoder = encoder, Joiners = joiners
            };
            _cards.Add(card);
            _out.WriteLine($"Card {card.Id} encoded on {encoder}: guest, door {string.Join(", ", doors)}, expires {expires:yyyy-MM-dd HH:mm}, {format}" +
                           (joiner ? ", joins card(s) " + string.Join(", ", joiners) : "") +
                           (cancelled.Any() ? ", cancels card(s) " + string.Join(", ", cancelled.Select(x => x.Id)) : ""));
            return (201, card);
        }
    }

    public static class Program
    {
        public static int Main(string[] args)
        {
            if (args.Length < 4 || !Uri.TryCreate(args[0], UriKind.Absolute, out _))
            {
                Console.Error.WriteLine("usage: AssaAbloyLockServer.exe <http base address> <user name> <password> <encoder> [<encoder> ...]");
                Console.Error.WriteLine("       (the address, user name and password that the AssaAbloy settings screen stores)");
                return 2;
            }

            var server = new LockServer(args[0], args[1], args[2], args.Skip(3), Console.Out);
            server.Start();
            Console.WriteLine($"AssaAbloy lock server on {args[0]}, encoders {string.Join(", ", args.Skip(3))}");
            Thread.Sleep(Timeout.Infinite);
            return 0;
        }
    }
}
