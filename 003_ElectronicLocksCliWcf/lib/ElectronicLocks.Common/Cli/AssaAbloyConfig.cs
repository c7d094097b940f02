namespace ElectronicLocks.Common.Cli.AssaAbloy
{
    /// <summary>
    /// The card format the AssaAbloy lock server writes; its name goes into the request body.
    /// </summary>
    public enum EncodingFormat
    {
        RFID48 = 0,
        TLCode = 1
    }

    /// <summary>
    /// Where the AssaAbloy lock server is and how to sign in to it.
    /// </summary>
    public class AssaAbloyConfig
    {
        public string HttpBaseAddress { get; set; }
        public string Username { get; set; }
        public string Password { get; set; }
        public EncodingFormat EncodingFormat { get; set; }
    }
}
