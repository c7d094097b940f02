using System.Collections.Generic;

namespace ElectronicLocks.Common.Srv
{
    /// <summary>
    /// The outcome of a lock operation: success, or the error to show.
    /// </summary>
    public class ResponseMessage
    {
        public bool Success { get; set; }
        public string ErrorMessage { get; set; }
    }

    /// <summary>
    /// The encoders (terminals) that answered, by name.
    /// </summary>
    public class TerminalListingResponseMessage
    {
        public bool Success { get; set; }
        public string ErrorMessage { get; set; }
        public List<string> Termainls { get; set; }
    }
}
