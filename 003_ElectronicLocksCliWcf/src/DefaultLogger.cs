/*
 * Discards every message; the keep-alive timer's invoker uses it so those periodic calls write no
 * log.
 */
namespace ElectronicLocks.Cli.Wcf
{
    public class DefaultLogger : ICliLogger
    {
        public void Log(string action, string message, int before = 0, int after = 0)
        {

        }
    }
}
