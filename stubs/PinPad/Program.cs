// Stand-in for the card lanes' pin pads (TransactionLink and Elavon lanes) that BelroVan (002) asks,
// through the device server stand-in, to show the charge or terms and take the guest's signature.
// It is a device: no guest presses anything. It takes the device server's messages on TCP
// ("function|PAD|processor~lane~MAC~left~right~text" followed by Chr(1)), prints what the pad shows
// and answers as an approving guest would, half a second later, with "AA:MLOK00", the lane in three
// characters and the answer:
//  - 1 (lines) or 2 (scrolling text) with buttons: the left button is pressed (YES, ACCEPT);
//    without buttons there is nothing to answer;
//  - 3 (signature): a signature of 64 pen positions in the pad's three-byte ASCII form (three
//    base-64 digits a point, 9 bits x and 9 bits y, "=" lifting the pen).
// Usage: mono PinPad.exe [--port 7801]
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

static class Program
{
    const string Digits = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789+/";

    static int Main(string[] args)
    {
        int i = Array.IndexOf(args, "--port");
        int port = i >= 0 && i + 1 < args.Length ? int.Parse(args[i + 1]) : 7801;
        var listener = new TcpListener(IPAddress.Any, port);
        listener.Start();
        Console.WriteLine("Pin pad stand-in listening on port " + port);
        while (true)
        {
            TcpClient client = listener.AcceptTcpClient();
            new Thread(() => Serve(client)) { IsBackground = true }.Start();
        }
    }

    static void Serve(TcpClient client)
    {
        var stream = client.GetStream();
        var ms = new MemoryStream();
        try
        {
            int b;
            while ((b = stream.ReadByte()) >= 0)
            {
                if (b != 1) { ms.WriteByte((byte)b); continue; }
                string frame = Encoding.UTF8.GetString(ms.ToArray());
                ms.SetLength(0);
                string answer = Answer(frame);
                if (answer == null) continue;
                Thread.Sleep(500);
                Console.WriteLine("  guest answers: " + (answer.Length > 60 ? answer.Substring(0, 60) + "..." : answer));
                byte[] buf = Encoding.UTF8.GetBytes(answer + "\u0001");
                lock (client) stream.Write(buf, 0, buf.Length);
            }
        }
        catch (IOException) { }
        client.Close();
    }

    static string Answer(string frame)
    {
        string[] a = frame.Split(new[] { '|' }, 3);
        string[] p = (a.Length > 2 ? a[2] : "").Split(new[] { '~' }, 6);
        if (p.Length < 3) return null;
        string function = a[0], lane = p[1];
        string prefix = function + "|PAD|AA:MLOK00" + ("000" + lane).Substring(("000" + lane).Length - 3);
        if (function == "3")
        {
            Console.WriteLine(p[0] + " pad, lane " + lane + ": please sign");
            return prefix + Signature();
        }
        if (p.Length < 6) return null;
        Console.WriteLine(p[0] + " pad, lane " + lane + " shows: " + p[5].Replace("|", " / ") + (p[3] != "" ? "  [" + p[3] + "] [" + p[4] + "]" : ""));
        return p[3] == "" ? null : prefix + p[3];
    }

    // A wave across the pad and a line under it.
    static string Signature()
    {
        var sb = new StringBuilder();
        for (int k = 0; k < 48; k++) sb.Append(Point(20 + k * 8, 60 + (int)(30 * Math.Sin(k / 3.0))));
        sb.Append('=');
        for (int k = 0; k < 16; k++) sb.Append(Point(20 + k * 24, 110));
        return sb.ToString();
    }

    static string Point(int x, int y)
    {
        int v = (x << 9) | y;
        return "" + Digits[v >> 12] + Digits[(v >> 6) & 63] + Digits[v & 63];
    }
}
