/*
 * Defines the contract that ElectronicLockCli forwards to, so one service can drive either vendor.
 * StartSession is called first; some implementations make EndSession or CancelEncoding no-ops.
 */
using System.Collections.Generic;
using System.Threading.Tasks;
using ElectronicLocks.Common.Cli;
using ElectronicLocks.Common.Srv;

namespace ElectronicLocks.Cli.Wcf
{
    public abstract class VendorApi
    {
        public abstract Task StartSession();
        public abstract Task<List<string>> GetEncoders();

        public abstract Task CreateCard(IssueCardRequest request);

        public abstract Task EndSession();

        public abstract Task CancelEncoding(string encoderName);

        public abstract Task<ResponseMessage> BlockUntilTerminalReady(int terminalId);
    }
}
