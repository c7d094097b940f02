// Stand-in for the text message provider (Twilio's REST API, version 2010-04-01) that BelroVan (002)
// sends its guest texts through. It takes a text and lists the texts taken:
//  - POST /2010-04-01/Accounts/{AccountSid}/Messages with To, From and Body (form fields), signed
//    in with basic authentication as the account Sid and its auth token (--token, else any): the
//    text is kept and printed, and the answer is the message (Sid, status "queued") with status
//    201. A wrong sign-in gets 401 (code 20003), a To that is not a phone number 400 (21211), an
//    empty Body 400 (21602), as a RestException.
//  - GET /2010-04-01/Accounts/{AccountSid}/Messages: the account's texts, newest first.
// Usage: mono SmsProvider.exe [--port 7812] [--token T]
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Web;
using System.Xml.Linq;

static class Program
{
    static readonly List<XElement> Texts = new List<XElement>();

    static int Main(string[] args)
    {
        int i = Array.IndexOf(args, "--port");
        string port = i >= 0 ? args[i + 1] : "7812";
        i = Array.IndexOf(args, "--token");
        string token = i >= 0 ? args[i + 1] : "";
        var listener = new HttpListener();
        listener.Prefixes.Add("http://*:" + port + "/");
        listener.Start();
        Console.WriteLine("Text message provider stand-in on port " + port);
        while (true)
        {
            HttpListenerContext c = listener.GetContext();
            int status = 200;
            XElement answer;
            Match m = Regex.Match(c.Request.Url.AbsolutePath, "^/2010-04-01/Accounts/([^/]+)/Messages(\\.xml)?$");
            string[] login = Encoding.UTF8.GetString(Convert.FromBase64String((c.Request.Headers["Authorization"] ?? "Basic ").Substring(6))).Split(new[] { ':' }, 2);
            if (!m.Success)
            {
                status = 404;
                answer = Refusal(20404, "The requested resource " + c.Request.Url.AbsolutePath + " was not found");
            }
            else if (login.Length < 2 || login[0] != m.Groups[1].Value || login[1] == "" || (token != "" && login[1] != token))
            {
                status = 401;
                answer = Refusal(20003, "Authenticate");
            }
            else if (c.Request.HttpMethod == "GET")
            {
                answer = new XElement("TwilioResponse", new XElement("Messages", Texts.Where(t => (string)t.Element("AccountSid") == login[0]).Reverse()));
            }
            else
            {
                string form;
                using (var r = new StreamReader(c.Request.InputStream, Encoding.UTF8)) form = r.ReadToEnd();
                var f = HttpUtility.ParseQueryString(form);
                string to = f["To"] ?? "", body = f["Body"] ?? "";
                if (!Regex.IsMatch(to, "^\\+?[0-9]{7,15}$"))
                {
                    status = 400;
                    answer = Refusal(21211, "The 'To' number " + to + " is not a valid phone number.");
                }
                else if (body == "")
                {
                    status = 400;
                    answer = Refusal(21602, "Message body is required.");
                }
                else
                {
                    var text = new XElement("Message", new XElement("Sid", "SM" + Guid.NewGuid().ToString("N")), new XElement("AccountSid", login[0]),
                        new XElement("DateCreated", DateTime.Now.ToString("R")), new XElement("To", to), new XElement("From", f["From"] ?? ""),
                        new XElement("Body", body), new XElement("Status", "queued"));
                    Texts.Add(text);
                    status = 201;
                    answer = new XElement("TwilioResponse", text);
                    Console.WriteLine("Text " + (string)text.Element("Sid") + " to " + to + ": " + body);
                }
            }
            if (status >= 400) Console.WriteLine("Refused (" + status + "): " + answer.Value);
            byte[] buf = Encoding.UTF8.GetBytes(answer.ToString());
            c.Response.StatusCode = status;
            c.Response.ContentType = "application/xml; charset=utf-8";
            c.Response.OutputStream.Write(buf, 0, buf.Length);
            c.Response.Close();
        }
    }

    static XElement Refusal(int code, string message) =>
        new XElement("TwilioResponse", new XElement("RestException", new XElement("Code", code), new XElement("Message", message)));
}
