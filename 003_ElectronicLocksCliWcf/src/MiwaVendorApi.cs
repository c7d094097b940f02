/*
 * Talks to the terminals over TCP. Each Send takes the shared event, opens a new connection,
 * clears it, writes a framed command, reads the reply while skipping bare ACKs, and then
 * acknowledges that reply. Starting a session is only a status check of terminal 1, and encoders
 * are found by polling terminals 1 to 10. Issuing a card first waits for the terminal to report
 * Ready, then sends the issue command and checks the result code. The event is static, so one Send
 * at a time runs across all instances.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Threading;
using System.Threading.Tasks;
using ElectronicLocks.Cli.Wcf.Miwa;
using ElectronicLocks.Cli.Wcf.Miwa.Models;
using ElectronicLocks.Cli.Wcf.Miwa.Models.Requests;
using ElectronicLocks.Cli.Wcf.Miwa.Models.Response;
using ElectronicLocks.Common.Cli;
using ElectronicLocks.Common.Cli.MIWA;
using ElectronicLocks.Common.Srv;

namespace ElectronicLocks.Cli.Wcf
{
    public class MiwaVendorApi : VendorApi
    {
        /// <summary>
        /// Created signaled so the first Send proceeds at once; each Set releases one waiter.
        /// </summary>
        private static readonly AutoResetEvent ConnectionSync = new AutoResetEvent(true);

        private readonly MiwaConfig _config;
        private readonly ICliLogger _logger;

        public MiwaVendorApi(MiwaConfig config, ICliLogger logger)
        {
            _config = config;
            _logger = logger;
        }

        /// <summary>
        /// Any exception leads to one more attempt; a second failure propagates.
        /// </summary>
        public override async Task StartSession()
        {
            try
            {
                await StartSessionInternal();
            }
            catch (Exception)
            {
                await StartSessionInternal();
            }
        }

        public override async Task EndSession()
        {
            await Task.FromResult(false);
        }

        private async Task StartSessionInternal()
        {
            var status = await Send(MessageBuilder.CreateMessage(CommandBuilder.CreateRequestForTerminalStatus(1)));
            // The reply must start with STX followed by "RE"; anything else counts as a failure,
            // which StartSession answers with its single extra attempt.
            if (!status.StartsWith($"{MessageBuilder.STX}RE"))
            {
                throw new InvalidOperationException($"Connection was established, but did not receive a valid response");
            }

            await Task.FromResult(false);
        }

        /// <summary>
        /// Sends an ACK and then drains whatever arrives within half a second, so old replies do
        /// not get mixed into the next exchange.
        /// </summary>
        void CleanConnection(TcpClient client)
        {
            var stream = client.GetStream();

            var writer = new StreamWriter(stream);
            writer.Write(MessageBuilder.ACK);
            writer.Flush();

            var bytes = new byte[512];
            // Only data that has come within the wait is read, so that no read is left pending to take the reply
            // to the next command.
            if (client.Client.Poll(Convert.ToInt32(TimeSpan.FromMilliseconds(500).TotalMilliseconds) * 1000, SelectMode.SelectRead) && client.Available > 0)
            {
                // At most 512 bytes are taken in one read; anything beyond that stays in the
                // stream.
                stream.Read(bytes, 0, Math.Min(client.Available, bytes.Length));
            }
        }

        /// <summary>
        /// The connect timeout defaults to 1 second, and sends and receives time out after 15000
        /// ms.
        /// </summary>
        private TcpClient GetTcpClient(TimeSpan? connectionTimeout = null)
        {
            if (connectionTimeout == null)
            {
                connectionTimeout = TimeSpan.FromSeconds(1);
            }

            int sendReceiveTimeoutMilliseconds = Convert.ToInt32(TimeSpan.FromSeconds(15).TotalMilliseconds);
            var conn = TryConnecting(connectionTimeout.Value, sendReceiveTimeoutMilliseconds);
            CleanConnection(conn);
            return conn;
        }

        private TcpClient TryConnecting(TimeSpan connectionTimeout, int sendReceiveTimeoutMilliseconds)
        {
            var client = new TcpClient { SendTimeout = sendReceiveTimeoutMilliseconds, ReceiveTimeout = sendReceiveTimeoutMilliseconds };
            // IPAddress.Parse needs a literal IP address; a host name throws FormatException,
            // which SendWithRetry does not retry.
            var result = client.BeginConnect(System.Net.IPAddress.Parse(_config.TcpAddress), _config.TcpPort, null, null);
            var success = result.AsyncWaitHandle.WaitOne(connectionTimeout);
            if (!success)
            {
                // The retry loop catches this InvalidOperationException and opens a new
                // connection.
                throw new InvalidOperationException($"Failed to connect to {_config.TcpAddress}:{_config.TcpPort}");
            }

            return client;
        }

        public override async Task<List<string>> GetEncoders()
        {
            // The ten commands are built first and then sent one after another, each through the
            // shared event.
            var commands = Enumerable.Range(1, 10).Select(x => MessageBuilder.CreateMessage(CommandBuilder.CreateRequestForTerminalStatus(x))).ToList();
            var results = new List<string>();

            foreach (var cmd in commands)
            {
                results.Add(await Send(cmd));
            }

            // Replies the parser rejects with InvalidOperationException are dropped. The ids come
            // from the parsed replies, not from the loop position, and a Send that fails after its
            // retries aborts the whole listing.
            var terminalIds =
                results
                    .Select(x =>
                    {
                        try
                        {
                            var terminalStatus = ResponseParser.ParseTerminalStatusResponse(x);
                            return (true, terminalStatus);
                        }
                        catch (InvalidOperationException)
                        {
                            return (false, (TerminalStatusResponse)null);
                        }
                    })
                    .ToList()
                    .Where(x => x.Item1)
                    .Select(x => x.Item2.TerminalId.ToString()).ToList();

            return terminalIds;
        }

        private async Task<string> Send(string command)
        {
            try
            {
                // The wait result is ignored, so after 30 seconds the send goes ahead anyway; the
                // finally block signals the event in both cases.
                ConnectionSync.WaitOne(TimeSpan.FromSeconds(30));
                return await SendWithRetry(command);
            }
            finally
            {
                ConnectionSync.Set();
            }
        }

        private async Task<string> SendWithRetry(string command, int retryCount = 0)
        {
            // The count is raised on entry, so attempts 1 to 4 are made and the fourth
            // InvalidOperationException is rethrown. Other exception types, such as I/O errors,
            // are not retried.
            retryCount++;
            try
            {
                var client = GetTcpClient();
                var stream = client.GetStream();
                var writer = new StreamWriter(stream);

                Log($"sending: {command}");
                await writer.WriteAsync(command);
                await writer.FlushAsync();
                // Reads synchronously on the stream, which blocks until data comes or the
                // 15-second receive timeout ends.
                var result = ReceiveRecurse(stream);
                Log($"received: {result}");

                // Acknowledges the reply that was received.
                await writer.WriteAsync(MessageBuilder.ACK);
                await writer.FlushAsync();

                return result;
            }
            catch (InvalidOperationException)
            {
                if (retryCount > 3)
                {
                    throw;
                }

                return await SendWithRetry(command, retryCount);
            }
        }

        private void Log(string message)
        {
            _logger.Log($"{nameof(MiwaVendorApi)}.{GetHashCode()}", message);
        }

        /// <summary>
        /// A reply that is exactly NAK throws, and the retry loop resends the command; a reply that
        /// is exactly ACK is skipped and read again. Longer replies are returned unchanged.
        /// </summary>
        private string ReceiveRecurse(NetworkStream stream)
        {
            var result = GetResponse(stream);
            if (result == $"{MessageBuilder.NAK}")
            {
                throw new InvalidOperationException($"receive NAK");
            }

            if (result == $"{MessageBuilder.ACK}")
            {
                return ReceiveRecurse(stream);
            }

            return result;
        }

        /// <summary>
        /// Takes what a single Read returns, up to 512 bytes, and stops at the first zero byte.
        /// Each byte is mapped directly to a char.
        /// </summary>
        private string GetResponse(NetworkStream stream)
        {
            var bytes = new byte[512];
            stream.Read(bytes, 0, bytes.Length);
            var response = new String(bytes.TakeWhile(x => x != 0).Select(Convert.ToChar).ToArray());
            return response;
        }

        public override async Task CreateCard(IssueCardRequest request)
        {

            // Encoder holds the terminal number as text; int.Parse throws if it is not numeric.
            var data = await WaitForTerminalReadyAsync(int.Parse(request.Encoder));

            if (data.TerminalStatus == TerminalStatus.Ready)
            {
                await CreateCardInternal(request);
            }
            else
            {
                // IssueCard passes this message to the client as ErrorMessage.
                throw new InvalidOperationException("REINSERT");
            }
        }

        /// <summary>
        /// Makes up to four status queries with three 1-second pauses. Calls with counts 1 to 3
        /// recurse while the terminal is not ready, and the fourth returns whatever status it got.
        /// </summary>
        async Task<TerminalStatusResponse> WaitForTerminalReadyAsync(int terminalId, int retryCount = 0)
        {
            retryCount++;
            var response = await GetTerminalStatusAsync(terminalId);
            if (response.TerminalStatus != TerminalStatus.Ready && retryCount <= 3)
            {
                await Task.Delay(TimeSpan.FromSeconds(1));
                return await WaitForTerminalReadyAsync(terminalId, retryCount);
            }

            return response;
        }

        private async Task CreateCardInternal(IssueCardRequest request)
        {
            // One card of a fixed type, with the check-in time set to the local current time.
            var createCardRequest = new IssueGuestCardRequest
            {
                TerminalId = int.Parse(request.Encoder),
                NumberOfCards = 1,
                CardType = CardType.GuestCardA,
                CheckInTime = DateTime.Now,
                CheckOutTime = request.Expires,
                MainRoomNumber = request.RoomNumber,
                IssueType = request.IsDuplicateCard ? IssueType.Duplicate : IssueType.Normal
            };

            var message = MessageBuilder.CreateMessage(CommandBuilder.CreateRequestToIssueGuestCard(createCardRequest));
            var response = ResponseParser.ParseIssueGuestCardResponse(await Send(message));
            // Any result code other than zero is treated as an encoding failure.
            if (response.ActionResult != 0)
            {
                throw new InvalidOperationException($"failed to encode card");
            }
        }

        private async Task<TerminalStatusResponse> GetTerminalStatusAsync(int terminalId)
        {
            var command = CommandBuilder.CreateRequestForTerminalStatus(terminalId);
            var message = MessageBuilder.CreateMessage(command);
            return ResponseParser.ParseTerminalStatusResponse(await Send(message));
        }

        public override Task CancelEncoding(string encoderName)
        {
            // Nothing needs cancelling for this vendor, so it completes at once.
            return Task.FromResult(false);
        }

        public override async Task<ResponseMessage> BlockUntilTerminalReady(int terminalId)
        {
            return await BlockUntilTerminalReadyRecurse(terminalId);
        }

        /// <summary>
        /// Returns success as soon as a query reports Ready, or a failed message after the fifth
        /// query, with four 1-second pauses in between. Unlike WaitForTerminalReadyAsync, it does
        /// not throw when the terminal stays not ready.
        /// </summary>
        private async Task<ResponseMessage> BlockUntilTerminalReadyRecurse(int terminalId, int counter = 0)
        {
            counter++;
            var response = await GetTerminalStatus(terminalId);
            if (response.TerminalStatus == TerminalStatus.Ready)
            {
                return new ResponseMessage { Success = true };
            }

            if (counter == 5)
            {
                return new ResponseMessage { Success = false, ErrorMessage = $"Terminal status not ready: {response.TerminalStatus}. User must take card." };
            }

            await Task.Delay(TimeSpan.FromSeconds(1));
            return await BlockUntilTerminalReadyRecurse(terminalId, counter);
        }

        private async Task<TerminalStatusResponse> GetTerminalStatus(int terminalId)
        {
            var command = CommandBuilder.CreateRequestForTerminalStatus(terminalId);
            var message = MessageBuilder.CreateMessage(command);
            // Parser errors are not caught here, so they reach the caller.
            return ResponseParser.ParseTerminalStatusResponse(await Send(message));
        }
    }
}
