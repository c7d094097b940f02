/*
 * Deserializes server JSON with the same settings the request bodies are serialized with, so
 * camelCase fields map onto these models.
 */
using ElectronicLocks.Cli.Wcf.AssaAbloy.Models.Responses;
using Newtonsoft.Json;

namespace ElectronicLocks.Cli.Wcf.AssaAbloy
{
    public static class ResponseParser
    {
        public static T ParseResponse<T>(string response)
        {
            return JsonConvert.DeserializeObject<T>(response, HttpRequestBuilder.JsonSetting);
        }
    }
}
