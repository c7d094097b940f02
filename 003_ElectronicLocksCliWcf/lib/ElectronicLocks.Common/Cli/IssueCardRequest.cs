using System;

namespace ElectronicLocks.Common.Cli
{
    /// <summary>
    /// One key card to encode: the encoder (a MIWA terminal number or an AssaAbloy encoder name), the room, the expiry, and
    /// whether the card joins the cards already issued for the room.
    /// </summary>
    public class IssueCardRequest
    {
        public string Encoder { get; set; }
        public string RoomNumber { get; set; }
        public DateTime Expires { get; set; }
        public bool IsDuplicateCard { get; set; }
    }
}
