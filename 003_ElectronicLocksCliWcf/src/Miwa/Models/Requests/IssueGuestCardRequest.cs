/*
 * Input for issuing guest cards at one terminal: issue and card type, the stay window, the main
 * and extra rooms, a special flag and the number of cards.
 */
using System;

namespace ElectronicLocks.Cli.Wcf.Miwa.Models.Requests
{
    public class IssueGuestCardRequest
    {
        public int TerminalId { get; set; }
        public IssueType IssueType { get; set; }
        public CardType CardType { get; set; }
        public DateTime CheckInTime { get; set; }
        public DateTime CheckOutTime { get; set; }
        public string MainRoomNumber { get; set; }
        public string[] SecondRoomNumbers { get; set; }
        public string SpecialFlag { get; set; }
        public int NumberOfCards { get; set; }
    }
}
