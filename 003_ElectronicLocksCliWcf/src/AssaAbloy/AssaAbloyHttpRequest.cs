/*
 * Describes one outgoing HTTP call as plain data: verb, URI, query pairs and headers. A generic
 * subclass adds a typed body that the invoker serializes.
 */
using System;
using System.Collections.Generic;
using System.Net.Http;

namespace ElectronicLocks.Cli.Wcf.AssaAbloy
{
    public class AssaAbloyHttpRequest
    {
        public HttpMethod HttpVerb { get; set; }
        public string Uri { get; set; }
        /// <summary>
        /// Query pairs are kept here in any order; CreateUriWithQueryParams sorts them by name
        /// before joining.
        /// </summary>
        public List<(string name, string value)> QueryStringParams { get; set; } = new List<(string name, string value)>();
        public List<(string name, string value)> Headers { get; set; } = new List<(string name, string value)>();
    }

    public class AssaAbloyHttpRequest<TRequestBody> : AssaAbloyHttpRequest
    {
        public TRequestBody Body { get; set; }
    }
}
