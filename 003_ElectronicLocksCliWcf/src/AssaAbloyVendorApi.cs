/*
 * Carries out the vendor operations over HTTP. Each operation builds a request from the config and
 * the stored session through HttpRequestBuilder, sends it with the shared HttpInvoker, and parses
 * any JSON reply with ResponseParser. StartSession has to run first, because every later request
 * is built from the session it stores. Card creation either encodes a plain guest card or, for a
 * duplicate, fetches the existing cards and builds a joiner card from them.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Threading.Tasks;
using ElectronicLocks.Cli.Wcf.AssaAbloy;
using ElectronicLocks.Cli.Wcf.AssaAbloy.Models.Responses;
using ElectronicLocks.Common.Cli;
using ElectronicLocks.Common.Cli.AssaAbloy;

namespace ElectronicLocks.Cli.Wcf
{
    public class AssaAbloyVendorApi : VendorApi
    {
        private readonly AssaAbloyConfig _config;
        private readonly HttpInvoker _httpInvoker;
        /// <summary>
        /// Set only by StartSession and null until then; every other request passes it to the
        /// builder.
        /// </summary>
        private Session _session;

        public AssaAbloyVendorApi(AssaAbloyConfig config, HttpInvoker httpInvoker)
        {
            _config = config;
            _httpInvoker = httpInvoker;
        }

        public override async Task StartSession()
        {
            _session = await GetSession();
        }

        public override async Task<List<string>> GetEncoders()
        {
            var httpRequest = HttpRequestBuilder.GetEncoders(_config, _session);
            var json = await _httpInvoker.Invoke(httpRequest);
            var response = ResponseParser.ParseResponse<List<Encoder>>(json);
            return response.Select(x => x.EncoderName).ToList();
        }

        public override async Task CreateCard(IssueCardRequest request)
        {
            // Together with the delay after the requests, every card creation takes at least four
            // seconds on top of the HTTP time.
            await Task.Delay(TimeSpan.FromSeconds(2));
            // On the duplicate path, the parsed list of existing cards is handed to the
            // joiner-card request, so the card lookup must succeed before anything is encoded.
            if (request.IsDuplicateCard)
            {
                var cardsJson = await _httpInvoker.Invoke(HttpRequestBuilder.GetExistingCards(_config, request, _session));
                var response = ResponseParser.ParseResponse<List<Card>>(cardsJson);
                await _httpInvoker.Invoke(HttpRequestBuilder.CreateJoinerCard(_config, request, _session, response));
            }
            else
            {
                await CreateCardInternal(request);
            }

            await Task.Delay(TimeSpan.FromSeconds(2));
        }

        private async Task CreateCardInternal(IssueCardRequest request)
        {
            var httpRequest = HttpRequestBuilder.EncodeGuestCard(_config, request, _session);
            await _httpInvoker.Invoke(httpRequest);
        }

        public override async Task EndSession()
        {
            var httpRequest = HttpRequestBuilder.EndSession(_config, _session);
            await _httpInvoker.Invoke(httpRequest);
        }

        public override async Task CancelEncoding(string encoderName)
        {
            var request = HttpRequestBuilder.CancelEncoding(_config, _session, encoderName);
            await _httpInvoker.Invoke(request);
        }

        public override Task<Common.Srv.ResponseMessage> BlockUntilTerminalReady(int terminalId)
        {
            // Always throws, and ElectronicLockCli.BlockUntilTerminalReady has no catch, so the
            // exception reaches the service caller.
            throw new NotSupportedException();
        }

        /// <summary>
        /// A WebException on the first attempt leads to exactly one more attempt. A second failure,
        /// or any other exception type, propagates.
        /// </summary>
        private async Task<Session> GetSession()
        {
            try
            {
                return await GetSessionInternal();
            }
            catch (WebException)
            {
                return await GetSessionInternal();
            }
        }

        private async Task<Session> GetSessionInternal()
        {
            var sessionRequest = HttpRequestBuilder.CreateSession(_config);
            var response = await _httpInvoker.Invoke(sessionRequest);
            return ResponseParser.ParseResponse<Session>(response);
        }
    }
}
