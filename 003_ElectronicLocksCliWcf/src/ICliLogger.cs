/*
 * Logging hook that takes an action tag and a message; before and after default to zero.
 */
namespace ElectronicLocks.Cli.Wcf
{
    public interface ICliLogger
    {
        void Log(string action, string message, int before = 0, int after = 0);
    }
}
