/*
 * JSON body of a card-encoding call: the expiry text, the card format, door operations each naming
 * an operation and its doors, and optional joiner card ids.
 */
using System.Collections.Generic;

namespace ElectronicLocks.Cli.Wcf.AssaAbloy.Models.Requests
{
    public class DoorOperation
    {
        public string Operation { get; set; }
        public IEnumerable<string> Doors { get; set; }
    }

    public class EncodeGuestCardRequestHttpBody
    {
        public string ExpireTime { get; set; }
        public string Format { get; set; }
        public IEnumerable<DoorOperation> DoorOperations { get; set; }
        public IEnumerable<string> Joiners { get; set; }
    }
}
