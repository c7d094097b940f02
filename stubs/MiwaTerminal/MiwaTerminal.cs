// Stand-in for MIWA key-card encoder terminals behind their TCP controller, a device that is not here. It listens
// at the "address:port" given on its command line (the socket address that the MIWA settings screen stores) and
// answers the frames that 003's MiwaVendorApi sends, STX command ETX BCC (the ACKs between them are read and dropped,
// a frame whose BCC does not match gets NAK): "CES<tt>" (terminal status) with "RES<tt><type><status>", and
// "DIC<tt>..." (issue guest cards) with "PIC<tt><result><cards>". Its terminals are numbered 1 to N (the second
// argument, else 2), a DCR each, always ready; a terminal it does not have answers "RER<tt>" and issues nothing.
// It "encodes" a card by printing it: terminal, issue type, room, validity and the number of cards.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace MiwaTerminal
{
    public class TerminalController
    {
        private const byte STX = 0x02, ETX = 0x03, NAK = 0x0F;
        private const int DicLength = 197;
        private readonly TcpListener _listener;
        private readonly int _terminals;
        private readonly TextWriter _out;

        public TerminalController(IPAddress address, int port, int terminals, TextWriter output)
        {
            _listener = new TcpListener(address, port);
            _terminals = terminals;
            _out = TextWriter.Synchronized(output);
        }

        public int Port => ((IPEndPoint)_listener.LocalEndpoint).Port;

        public void Start()
        {
            _listener.Start();
            new Thread(AcceptConnections) { IsBackground = true }.Start();
        }

        public void Stop() => _listener.Stop();

        private void AcceptConnections()
        {
            while (true)
            {
                TcpClient client;
                try
                {
                    client = _listener.AcceptTcpClient();
                }
                catch (SocketException)
                {
                    return;
                }
                catch (ObjectDisposedException)
                {
                    return;
                }
                new Thread(() => Serve(client)) { IsBackground = true }.Start();
            }
        }

        /// <summary>Reads frames from one connection until the client closes it, answering each.</summary>
        private void Serve(TcpClient client)
        {
            using (client)
            {
                var stream = client.GetStream();
                var frame = new List<byte>();
                bool inFrame = false, awaitingBcc = false;
                var buffer = new byte[512];
                try
                {
                    int read;
                    while ((read = stream.Read(buffer, 0, buffer.Length)) > 0)
                    {
                        for (var i = 0; i < read; i++)
                        {
                            var b = buffer[i];
                            if (awaitingBcc)
                            {
                                awaitingBcc = inFrame = false;
                                var reply = Answer(frame, b);
                                stream.Write(reply, 0, reply.Length);
                            }
                            else if (inFrame)
                            {
                                frame.Add(b);
                                awaitingBcc = b == ETX;
                            }
                            else if (b == STX)
                            {
                                inFrame = true;
                                frame.Clear();
                            }
                        }
                    }
                }
                catch (IOException)
                {
                }
            }
        }

        /// <summary>The reply to a frame (its command and ETX) and its block check character.</summary>
        private byte[] Answer(List<byte> frame, byte bcc)
        {
            byte check = 0;
            frame.ForEach(b => check ^= b);
            if (check != bcc)
                return new[] { NAK };

            var reply = Reply(Encoding.ASCII.GetString(frame.ToArray(), 0, frame.Count - 1)) + (char)ETX;
            byte replyCheck = 0;
            foreach (var b in Encoding.ASCII.GetBytes(reply))
                replyCheck ^= b;
            return Encoding.ASCII.GetBytes((char)STX + reply + (char)replyCheck);
        }

        private string Reply(string command)
        {
            if (command.Length < 5 || !int.TryParse(command.Substring(3, 2), out var terminal))
                return "RER00";
            var tt = command.Substring(3, 2);
            var known = terminal >= 1 && terminal <= _terminals;
            switch (command.Substring(0, 3))
            {
                case "CES":
                    return known ? "RES" + tt + "10" : "RER" + tt;
                case "DIC":
                    return known ? IssueCards(command) : "RER" + tt;
                default:
                    return "RER" + tt;
            }
        }

        /// <summary>
        /// The fixed-width DIC fields: terminal (2), issue type (1: new, 2: replacement, 3: duplicate), card type (2),
        /// check-in and check-out (yyMMddHHmm), room (8), five second rooms (8 each), 32 blanks, special flag (40),
        /// number of cards (2), hotel name (37), "000000" and 4 blanks. A malformed one fails with result 9.
        /// </summary>
        private string IssueCards(string command)
        {
            var tt = command.Substring(3, 2);
            if (command.Length != DicLength
                || !DateTime.TryParseExact(command.Substring(8, 10), "yyMMddHHmm", CultureInfo.InvariantCulture, DateTimeStyles.None, out var checkIn)
                || !DateTime.TryParseExact(command.Substring(18, 10), "yyMMddHHmm", CultureInfo.InvariantCulture, DateTimeStyles.None, out var checkOut)
                || !int.TryParse(command.Substring(28, 8), out var room)
                || !int.TryParse(command.Substring(148, 2), out var cards)
                || "123".IndexOf(command[5]) < 0)
                return "PIC" + tt + "900";

            var issue = command[5] == '1' ? "new" : command[5] == '2' ? "replacement" : "duplicate";
            _out.WriteLine($"Terminal {tt}: {cards} {issue} guest card(s) {command.Substring(6, 2)} for room {room}, " +
                           $"valid {checkIn:yyyy-MM-dd HH:mm} to {checkOut:yyyy-MM-dd HH:mm}, hotel {command.Substring(150, 37).Trim()}");
            return "PIC" + tt + "0" + cards.ToString("00");
        }
    }

    public static class Program
    {
        public static int Main(string[] args)
        {
            var colon = args.Length > 0 ? args[0].LastIndexOf(':') : -1;
            var terminals = 2;
            if (colon <= 0 || !IPAddress.TryParse(args[0].Substring(0, colon), out var address)
                || !int.TryParse(args[0].Substring(colon + 1), out var port)
                || (args.Length > 1 && !int.TryParse(args[1], out terminals)))
            {
                Console.Error.WriteLine("usage: MiwaTerminal.exe <address:port> [terminals]   (the MIWA settings screen's socket address)");
                return 2;
            }

            var controller = new TerminalController(address, port, terminals, Console.Out);
            controller.Start();
            Console.WriteLine($"MIWA terminals 1 to {terminals} listening on {address}:{controller.Port}");
            Thread.Sleep(Timeout.Infinite);
            return 0;
        }
    }
}
