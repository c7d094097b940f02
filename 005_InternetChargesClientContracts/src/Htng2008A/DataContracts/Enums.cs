/*
 * Enumerations used by the HTNG payment-posting and reservation messages: how a posting number is
 * identified, extension and itemizer classes, reservation status and result flags. Serialization
 * attributes map most members to lowercase wire text, while members without attributes travel
 * under their declared names.
 */
using System;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace InternetChargesClient.Contracts.Htng2008A.DataContracts
{
    ////
    //// HTNG Enums
    ////
    public enum Type
    {
        /// <summary>
        /// This enum is the type attribute of the posting number, so XmlSerializer writes "unit" or
        /// "resno" instead of the member name.
        /// </summary>
        [XmlEnum(Name = "unit")]
        Unit,
        [XmlEnum(Name = "resno")]
        ResNumber,
    }

    public enum ExtType
    {
        [EnumMember(Value = "menuitemdetail")]
        Menuitemdetail,
        [EnumMember(Value = "receiptimage")]
        Receiptimage,
        [EnumMember(Value = "signatureimage")]
        Signatureimage,
    }

    public enum Class
    {
        [EnumMember(Value = "discount")]
        Discount,
        [EnumMember(Value = "gratuity")]
        Gratuity,
        [EnumMember(Value = "sales")]
        Sales,
        [EnumMember(Value = "servicecharge")]
        ServiceCharge,
        [EnumMember(Value = "tax")]
        Tax,
    }

    public enum ReservationStatusType
    {
        /// <summary>
        /// No serialization attributes are set here, so the wire text is the member name itself,
        /// for example CHECKED_IN.
        /// </summary>
        CANCELLED,
        CHECKED_IN,
        CHECKED_OUT,
        RESERVED,
        WAITLISTED,
        OTHER,
        REVERSE_CHECKED_IN,
        REVERSE_CHECKED_OUT
    }

    public enum ResultStatusFlag
    {
        FAIL,
        SUCCESS
    }       
}
