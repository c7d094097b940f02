namespace ElectronicLocks.Common.Cli.MIWA
{
    /// <summary>
    /// The IP address and TCP port of the MIWA terminal controller.
    /// </summary>
    public class MiwaConfig
    {
        public string TcpAddress { get; set; }
        public int TcpPort { get; set; }
    }
}
