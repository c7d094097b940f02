/*
 * Serves as the WCF entry point. A Start…Session call picks the vendor implementation, and later
 * calls are forwarded to it through VendorApi. A session must be started before the other
 * forwarding calls, since they all use _vendorApi. GetTerminalListing and IssueCard turn
 * exceptions into a response with ErrorMessage set, while the other forwarding calls let
 * exceptions reach WCF. Starting an AssaAbloy session also starts a process-wide keep-alive timer.
 */
using System;
using System.ServiceModel;
using ElectronicLocks.Common.Cli;
using ElectronicLocks.Common.Cli.AssaAbloy;
using ElectronicLocks.Common.Cli.MIWA;
using ElectronicLocks.Common.Srv;
using System.Threading.Tasks;
using ElectronicLocks.Cli.Wcf.AssaAbloy;

namespace ElectronicLocks.Cli.Wcf
{
    /// <summary>
    /// PerSession gives each client session its own instance and _vendorApi. Multiple lets calls
    /// within one session run at the same time. UseSynchronizationContext false keeps the calls off
    /// any captured context.
    /// </summary>
    [ServiceBehavior(InstanceContextMode = InstanceContextMode.PerSession, ConcurrencyMode = ConcurrencyMode.Multiple, UseSynchronizationContext = false)]
    public class ElectronicLockCli : IElectronicLockCli
    {
        private readonly ICliLogger _logger;
        private readonly HttpInvoker _httpInvoker;
        private VendorApi _vendorApi;
        /// <summary>
        /// Static, so a single timer is shared by every service instance in the process.
        /// </summary>
        private static System.Timers.Timer _assaAbloyKeepAlive;

        public ElectronicLockCli()
        {
        }

        public ElectronicLockCli(ICliLogger logger, HttpInvoker httpInvoker)
        {
            _logger = logger;
            _httpInvoker = httpInvoker;
        }

        /// <summary>
        /// Replaces any vendor already chosen by this instance.
        /// </summary>
        public async Task StartAssaAbloySession(AssaAbloyConfig config)
        {
            Log(nameof(StartAssaAbloySession));
            _vendorApi = new AssaAbloyVendorApi(config, _httpInvoker);

            await _vendorApi.StartSession();
            // Runs only after StartSession succeeds; if the session fails, no timer is created by
            // this call.
            StartAssaAbloyKeepAlive(config);
        }

        private void StartAssaAbloyKeepAlive(AssaAbloyConfig config)
        {
            // The check is on the static field, so the timer keeps the config of the first
            // AssaAbloy session. Later sessions with other configs do not change it.
            if (_assaAbloyKeepAlive == null)
            {
                _assaAbloyKeepAlive = new System.Timers.Timer()
                {
                    AutoReset = true,
                    Enabled = true,
                    Interval = TimeSpan.FromSeconds(30).TotalMilliseconds
                };

                _assaAbloyKeepAlive.Start();
                // Every 30 seconds, because of AutoReset, the handler opens and ends its own
                // separate session on a fresh invoker. Errors are swallowed so the timer keeps
                // firing.
                _assaAbloyKeepAlive.Elapsed += async (sender, args) =>
                {
                    try
                    {
                        var api = new AssaAbloyVendorApi(config, new HttpInvoker(new DefaultLogger()));
                        await api.StartSession();
                        await api.EndSession();
                    }
                    catch (Exception)
                    {
                    }
                };
            }
        }

        public async Task StartMiwaSession(MiwaConfig config)
        {
            Log(nameof(StartMiwaSession));
            _vendorApi = new MiwaVendorApi(config, _logger);
            await _vendorApi.StartSession();
        }

        public async Task<TerminalListingResponseMessage> GetTerminalListing()
        {
            Log(nameof(GetTerminalListing));
            try
            {
                var encoders = await _vendorApi.GetEncoders();
                return new TerminalListingResponseMessage
                {
                    Success = true,
                    Termainls = encoders
                };
            }
            catch(Exception ex)
            {
                // Success stays at its default, so callers tell failure apart by that flag and
                // read the exception message.
                return new TerminalListingResponseMessage
                {
                    ErrorMessage = ex.Message
                };
            }
        }

        public async Task<ResponseMessage> IssueCard(IssueCardRequest request)
        {
            Log(nameof(IssueCard));
            try
            {
                await _vendorApi.CreateCard(request);

                return new ResponseMessage { Success = true };
            }
            catch (Exception ex)
            {
                return new ResponseMessage { ErrorMessage = ex.Message };
            }
        }

        public async Task<ResponseMessage> BlockUntilTerminalReady(int terminalId)
        {
            Log(nameof(BlockUntilTerminalReady));
            // Not caught here; for AssaAbloy this surfaces the NotSupportedException.
            return await _vendorApi.BlockUntilTerminalReady(terminalId);
        }

        public async Task CancelEncoding(string encoderName)
        {
            Log(nameof(CancelEncoding));
            await _vendorApi.CancelEncoding(encoderName);
        }

        public async Task EndSession()
        {
            Log(nameof(EndSession));
            await _vendorApi.EndSession();
        }

        public void Ping()
        {
            Log(nameof(Ping));
        }

        public event EventHandler OnShowClient;
        public void ShowClient()
        {
            Log(nameof(ShowClient));
            // Only raises the event; with no subscribers the null-conditional call does nothing.
            OnShowClient?.Invoke(this, EventArgs.Empty);
        }

        public event EventHandler OnStop;
        public void Stop()
        {
            Log(nameof(Stop));
            OnStop?.Invoke(this, EventArgs.Empty);
        }

        private void Log(string message)
        {
            // The source carries the instance hash code, so entries from different per-session
            // instances can be told apart.
            _logger.Log($"{nameof(ElectronicLockCli)}.{GetHashCode()}", message);
        }
    }

}
