/*
 * A parsed status reply giving a terminal's id, its type and its current state.
 */
namespace ElectronicLocks.Cli.Wcf.Miwa.Models.Response
{
    public class TerminalStatusResponse
    {
        public int TerminalId { get; set; }
        public TerminalType TerminalType { get; set; }
        public TerminalStatus TerminalStatus { get; set; }
    }
}
