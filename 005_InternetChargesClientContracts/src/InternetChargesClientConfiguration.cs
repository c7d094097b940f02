/*
 * This data contract carries the connection, account and licensing settings for the charges
 * client. DataContractSerializer uses the property names, with their mixed casing, as member
 * names.
 */
using System.Runtime.Serialization;

namespace InternetChargesClient.Contracts
{
    [DataContract]
    public class InternetChargesClientConfiguration
    {
        [DataMember]
        public int INTID { get; set; }
        [DataMember]
        public int DEVID { get; set; }
        [DataMember]
        public string acnt_type { get; set; }
        [DataMember]
        public string ip_address { get; set; }
        /// <summary>
        /// The port is held as a string, like the address, and is not parsed here.
        /// </summary>
        [DataMember]
        public string ip_port { get; set; }
        [DataMember]
        public bool is_used { get; set; }
        [DataMember]
        public bool allowcash { get; set; }
        [DataMember]
        public string username { get; set; }
        [DataMember]
        public string password { get; set; }
        [DataMember]
        public bool IsLicensed { get; set; }
    }
}
