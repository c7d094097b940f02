/*
 * Enums for the terminal protocol. Their numeric values match the digits read from replies, and
 * card types carry two-letter codes in Description attributes.
 */
using System.ComponentModel;

namespace ElectronicLocks.Cli.Wcf.Miwa.Models
{
    public enum CardType
    {
        [Description("GA")]
        GuestCardA = 0,
        [Description("GB")]
        GuestCardB = 1,
        [Description("MT")]
        Maintenance = 2,
    }

    public enum IssueType
    {
        Normal = 1,
        Replace = 2,
        Duplicate = 3
    }

    public enum TerminalStatus
    {
        Ready = 0,
        InOperationInitiatedByTerminal = 1,
        InOperationInitiatedByPC = 2,
        InOperationInitiatedByPMS = 3,
        Failure = 4
    }

    public enum TerminalType
    {
        DCR = 1,
        MCR2 = 2,
        ToBeDetermined = 3
    }

    public enum ActionResult
    {
        NormallyComplete = 0,
        FailureInWriting = 1,
        CardBeingStuck = 2,
        Timeout = 3,
        /// <summary>
        /// OtherFailure is 9, so a digit from 4 to 8 casts to an ActionResult value with no name.
        /// </summary>
        OtherFailure = 9,
    }
}
