/*
 * A server session: Id appears in request paths and signatures, and AccessKey keys the HMAC
 * signing.
 */
namespace ElectronicLocks.Cli.Wcf.AssaAbloy.Models.Responses
{
    public class Session
    {
        public string Id { get; set; }
        public string AccessKey { get; set; }
    }
}
