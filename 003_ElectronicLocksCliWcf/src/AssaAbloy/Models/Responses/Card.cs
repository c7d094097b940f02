/*
 * A card returned by the server, reduced to the id that is used as a joiner reference.
 */
namespace ElectronicLocks.Cli.Wcf.AssaAbloy.Models.Responses
{
    public class Card
    {
        public string Id { get; set; }
    }
}
