/*
 * WCF service contract for the lock client. It exposes session start for either of two vendor
 * configurations, terminal listing, card issuing, waiting on a terminal, encoder cancelling and
 * session ending. It also has plain ping, show and stop calls.
 */
using System.ServiceModel;
using System.Threading.Tasks;
using ElectronicLocks.Common.Cli.AssaAbloy;
using ElectronicLocks.Common.Cli.MIWA;
using ElectronicLocks.Common.Srv;

namespace ElectronicLocks.Cli.Wcf
{
    /// <summary>
    /// Sessions are allowed but not required, so the contract can be hosted on bindings with or
    /// without session support.
    /// </summary>
    [ServiceContract(SessionMode = SessionMode.Allowed)]
    public interface IElectronicLockCli
    {
        [OperationContract] Task StartAssaAbloySession(AssaAbloyConfig config);

        [OperationContract] Task StartMiwaSession(MiwaConfig config);

        [OperationContract] Task<TerminalListingResponseMessage> GetTerminalListing();

        [OperationContract] Task<ResponseMessage> IssueCard(Common.Cli.IssueCardRequest request);

        [OperationContract] Task<ResponseMessage> BlockUntilTerminalReady(int terminalId);

        [OperationContract] Task CancelEncoding(string encoderName);

        [OperationContract] Task EndSession();

        /// <summary>
        /// Ping, ShowClient and Stop are synchronous, unlike the Task-returning lock operations.
        /// </summary>
        [OperationContract] void Ping();

        [OperationContract] void ShowClient();

        [OperationContract] void Stop();
    }
}
