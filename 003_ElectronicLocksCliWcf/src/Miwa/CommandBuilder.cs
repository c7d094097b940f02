/*
 * Builds fixed-width text commands for the terminal protocol. Each field is right-aligned to its
 * width by padding spaces on the left, and the fields are joined in the order they were added. Two
 * commands are produced: a terminal status request and a guest card issue. MessageBuilder then
 * frames the result for sending.
 */
using ElectronicLocks.Cli.Wcf.Miwa.Models;
using ElectronicLocks.Cli.Wcf.Miwa.Models.Requests;
using ElectronicLocks.Cli.Wcf.Utility;
using System;
using System.Collections.Generic;
using System.Linq;

namespace ElectronicLocks.Cli.Wcf.Miwa
{
    public class CommandBuilder
    {
        /// <summary>
        /// Each entry holds the padded text and its width; Build uses only the text.
        /// </summary>
        private readonly List<(string, int)> _commandSections;

        private CommandBuilder()
        {
            _commandSections = new List<(string, int)>();
        }

        /// <summary>
        /// A null value becomes a blank field. Text longer than the width throws instead of being
        /// cut. For example, "7" with width 2 becomes " 7".
        /// </summary>
        private CommandBuilder Add(string text, int digits)
        {
            if (text == null)
            {
                text = string.Empty;
            }
            if (text.Length > digits)
            {
                throw new ArgumentException($"text must be formatted to {digits} digits");
            }

            if (text.Length < digits)
            {
                text = new string(' ', (digits - text.Length)) + text;
            }

            _commandSections.Add((text, digits));
            return this;
        }

        string Build()
        {
            // Aggregate without a seed needs at least one section, and both public factories
            // always add several.
            return _commandSections.Select(x => x.Item1).Aggregate((p, n) => p + n);
        }

        /// <summary>
        /// For example, terminal 3 produces "CES03", which is 5 characters.
        /// </summary>
        public static string CreateRequestForTerminalStatus(int terminalId)
        {
            return new CommandBuilder()
                .Add("CES", 3)
                .Add(FormattedTerminalId(terminalId), 2)
                .Build();
        }

        /// <summary>
        /// When every field fits, the widths add up to 197 characters: 3+2+1+2+10+10+8, then five
        /// room fields of 8, then 32+40+2+37+6+4.
        /// </summary>
        public static string CreateRequestToIssueGuestCard(IssueGuestCardRequest request)
        {
            var command = new CommandBuilder()
                .Add("DIC", 3)
                .Add(FormattedTerminalId(request.TerminalId), 2);

            command.Add($"{ (int)request.IssueType}", 1);

            // The card type's description text must fit in 2 characters, or Add throws.
            command.Add(request.CardType.GetDescription(), 2)
                .Add(FormatDate(request.CheckInTime), 10)
                .Add(FormatDate(request.CheckOutTime), 10)
                .Add($"{int.Parse(request.MainRoomNumber):00000000}", 8);

            // There are always exactly five second-room fields; empty or non-numeric entries are
            // written as zeros.
            GetSecondRoomNumbers(request.SecondRoomNumbers).ToList().ForEach(x =>
            {
                if (int.TryParse(x, out var secondRoomNumber))
                {
                    command.Add($"{secondRoomNumber:00000000}", 8);
                    return;
                }

                command.Add("00000000", 8);
            });

            return command
                .Add(string.Empty, 32)
                .Add(request.SpecialFlag, 40)
                .Add($"{request.NumberOfCards:00}", 2)
                .Add("NORTHWIND LODGING", 37)
                .Add("000000", 6)
                .Add(string.Empty, 4)
                .Build();
        }

        /// <summary>
        /// Pads with empty strings up to five entries, keeps only the first five when there are
        /// more, and turns nulls into empty strings. For example, ["12"] becomes
        /// ["12","","","",""].
        /// </summary>
        public static string[] GetSecondRoomNumbers(string[] secondRoomNumbers)
        {
            if (secondRoomNumbers == null)
            {
                secondRoomNumbers = new string[0];
            }

            if (secondRoomNumbers.Length < 5)
            {
                var range = Enumerable.Range(0, 5 - secondRoomNumbers.Length).Select(x => string.Empty);
                secondRoomNumbers = secondRoomNumbers.Concat(range).ToArray();
            }

            return Enumerable.Range(0, 5).Zip(secondRoomNumbers, (i, s) => s).Select(x => x ?? string.Empty).ToArray();
        }

        private static string FormatDate(DateTime requestCheckInTime)
        {
            // Produces ten digits: a two-digit year, then month, day, hour and minute, taken from
            // the value as given with no time zone conversion.
            return requestCheckInTime.ToString("yyMMddHHmm");
        }

        private static string FormattedTerminalId(int terminalId)
        {
            // Ids from 100 upward give three characters and fail the 2-character width check in
            // Add.
            return $"{terminalId:00}";
        }
    }
}
