/*
 * A parsed card-issue reply: the terminal, the outcome and the number of cards issued.
 */
namespace ElectronicLocks.Cli.Wcf.Miwa.Models.Response
{
    public class IssueGuestCardResponse
    {
        public int TerminalId { get; set; }
        public ActionResult ActionResult { get; set; }
        public int NumberOfCardsIssued { get; set; }
    }
}
