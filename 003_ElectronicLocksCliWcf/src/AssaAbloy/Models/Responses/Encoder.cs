/*
 * Maps an encoder's JSON "id" field to EncoderName, the name the encoder is addressed by.
 */
using Newtonsoft.Json;

namespace ElectronicLocks.Cli.Wcf.AssaAbloy.Models.Responses
{
    public class Encoder
    {
        [JsonProperty("id")]
        public string EncoderName { get; set; }
    }
}
