/*
 * Frames a command as STX, the command, ETX and then a block check character, after rejecting
 * commands that are non-ASCII or too long. MiwaVendorApi also uses the control constants to send
 * ACKs and to recognise replies.
 */
using System;
using System.Linq;
using System.Text;

namespace ElectronicLocks.Cli.Wcf.Miwa
{
    public class MessageBuilder
    {
        public const char STX = '\x2';
        public const char ETX = '\x3';
        public const char ACK = '\x6';
        public const char NAK = '\xF';
        public const int MaxMessageSize = 512;

        public static string CreateMessage(string command)
        {
            if (ContainsNonAsciiCharacters(command))
            {
                throw new CommandContainsNonAsciiCharacterException(command);
            }

            // Because 3 is subtracted first, a command of up to 515 characters passes and 516
            // throws.
            if ((command.ToCharArray().Length - 3) > MaxMessageSize)
            {
                throw new CommandSizeLimitExceededException(command);
            }

            var blockChar = CalculateBlockCheckCharacter($"{command}{ETX}");
            return $"{STX}{command}{ETX}{blockChar}";
        }

        private static bool ContainsNonAsciiCharacters(string command)
        {
            // Only characters above 128 are rejected, so character 128 itself passes this check.
            return command.ToCharArray().Any(x => x > 128);
        }

        /// <summary>
        /// XORs every byte of the command plus ETX, leaving STX out. For example, "AB" followed by
        /// ETX gives 0x41^0x42=0x03, then 0x03^0x03=0x00.
        /// </summary>
        private static char CalculateBlockCheckCharacter(string command)
        {
            return (char)Encoding.ASCII.GetBytes(command).Aggregate((byte p, byte n) =>
            {
                p ^= n;
                return p;
            });
        }
    }

    public class CommandSizeLimitExceededException : Exception
    {
        public CommandSizeLimitExceededException(string command)
            : base($"command exceeded 512 character limit: {command}")
        {

        }
    }

    public class CommandContainsNonAsciiCharacterException : Exception
    {
        public CommandContainsNonAsciiCharacterException(string command)
            : base($"command contains non-ascii character: {command}")
        {

        }
    }
}
