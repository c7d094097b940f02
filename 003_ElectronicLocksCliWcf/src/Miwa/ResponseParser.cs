/*
 * Parses fixed-width text replies from the terminal. First, the text between the first STX (0x02)
 * and ETX (0x03) characters is extracted. A cursor then walks it: a three-letter prefix is
 * checked, then each field of known width is cut off and assigned in order. Field widths and order
 * must match the reply layout exactly, because the reply has no delimiters.
 */
using System;
using System.Text.RegularExpressions;
using ElectronicLocks.Cli.Wcf.Miwa.Models;
using ElectronicLocks.Cli.Wcf.Miwa.Models.Response;

namespace ElectronicLocks.Cli.Wcf.Miwa
{
    public static class ResponseParser
    {
        /// <summary>
        /// Fluent cursor over the reply. Calls must follow the reply's field order, because each
        /// one consumes characters from the current position.
        /// </summary>
        private class GenericResponseParser<T> where T : new()
        {
            private int _position;
            private readonly string _response;
            public readonly T Result;

            public GenericResponseParser(string response)
            {
                _position = 0;
                _response = ExtractFromSerialData(response);
                Result = new T();
            }

            public GenericResponseParser<T> Validate(string expected)
            {
                // Substring throws ArgumentOutOfRangeException when the remaining reply is shorter
                // than the expected text.
                var value = _response.Substring(_position, expected.Length);
                // An error reply beginning "RER" throws with no message; any other mismatch throws
                // "unexpected response".
                if (value != expected && value == "RER")
                    throw new InvalidOperationException();
                if (value != expected)
                    throw new InvalidOperationException("unexpected response");

                _position += expected.Length;
                return this;
            }

            public GenericResponseParser<T> Parse(Action<T, string> assignSegment, int numberOfCharacter)
            {
                var segment = _response.Substring(_position, numberOfCharacter);
                assignSegment(Result, segment);
                _position += numberOfCharacter;
                return this;
            }
        }

        public static TerminalStatusResponse ParseTerminalStatusResponse(string response)
        {
            // For example, "RES0112" yields terminal 1, type 1 (DCR) and status 2
            // (InOperationInitiatedByPC).
            return new GenericResponseParser<TerminalStatusResponse>(response)
                .Validate("RES")
                .Parse((model, segment) => model.TerminalId = int.Parse(segment), 2)
                .Parse((model, segment) => model.TerminalType = (TerminalType)int.Parse(segment), 1)
                .Parse((model, segment) => model.TerminalStatus = (TerminalStatus)int.Parse(segment), 1)
                .Result;
        }

        public static IssueGuestCardResponse ParseIssueGuestCardResponse(string response)
        {
            // For example, "PIC03002" yields terminal 3, result 0 (NormallyComplete) and 2 cards
            // issued.
            return new GenericResponseParser<IssueGuestCardResponse>(response)
                .Validate("PIC")
                .Parse((model, segment) => model.TerminalId = int.Parse(segment), 2)
                .Parse((model, segment) => model.ActionResult = (ActionResult)int.Parse(segment), 1)
                .Parse((model, segment) => model.NumberOfCardsIssued = int.Parse(segment), 2)
                .Result;
        }

        public static string ExtractFromSerialData(string serialData)
        {
            // The match is non-greedy, so only the first framed block is taken; "." does not match
            // a newline, so a frame spanning lines does not match.
            var match = Regex.Match(serialData, @"\u0002(.*?)\u0003");
            // Only a successful match is unwrapped; an unmatched input reaches the fallback below.
            if (match.Success)
            {
                return match.Groups[1].Value;
            }

            return serialData;
        }
    }
}
