/*
 * Holds the login credentials that are sent as the session-creation body.
 */
namespace ElectronicLocks.Cli.Wcf.AssaAbloy
{
    public class CreateSessionHttpBody
    {
        public string Username { get; set; }
        public string Password { get; set; }
    }
}
