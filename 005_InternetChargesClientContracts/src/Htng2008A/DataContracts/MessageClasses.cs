namespace InternetChargesClient.Contracts.Htng2008A.DataContracts
{
    using System;
    using System.Collections.Generic;
    using System.ServiceModel;
    using System.Xml.Serialization;

    ////
    //// HTNG Messages
    ////

    [MessageContract (WrapperNamespace = HtngXmlNamespaces.PaymentPosting, IsWrapped = false)]
    public class PostPaymentResponse
    {
        /// <summary>
        /// Unwrapped response, so the body is the pmtpostingresults element itself and no operation
        /// wrapper surrounds it.
        /// </summary>
        [MessageBodyMember (Namespace = HtngXmlNamespaces.PaymentPosting , Name = "pmtpostingresults" )]
        public PmtPostingResults PmtPostingResults { get; set; }
    }

    /// <summary>
    /// These XmlElement and XmlAttribute names only take effect when the contract uses the
    /// XmlSerializer format.
    /// </summary>
    [XmlType(Namespace = HtngXmlNamespaces.PaymentPosting )]
    public class PmtPostingResults
    {
        [XmlElement]
        public ResultStatus Status { get; set; }

        /// <summary>
        /// The element name is PostingGUID on the wire. Renaming the property leaves the XML
        /// unchanged.
        /// </summary>
        [XmlElement(ElementName = "PostingGUID")]
        public string PostingGuid { get; set; }

        /// <summary>
        /// A non-nullable int, so it is always written, and it reads as 0 when the element is
        /// absent.
        /// </summary>
        [XmlElement]
        public int PaymentAmount { get; set; }

        [XmlElement]
        public string Unit { get; set; }

        [XmlElement]
        public string Account { get; set; }

        [XmlElement]
        public string Occupant { get; set; }
    }

    /// <summary>
    /// IsWrapped is false, so pmtpostingupdate is the direct child of the SOAP body.
    /// </summary>
    [MessageContract(IsWrapped = false)]
    public class PostPaymentRequest
    {
        [MessageBodyMember(Namespace = HtngXmlNamespaces.PaymentPosting, Name = "pmtpostingupdate" )]
        public PmtPostingUpdate PmtPostingUpdate { get; set; }
    }

    /// <summary>
    /// The root element for the payment posting request
    /// </summary>
    [XmlType(Namespace = HtngXmlNamespaces.PaymentPosting)]
    public class PmtPostingUpdate
    {
        /// <summary>
        /// The zoom in number is either the resort number or the reservation number
        /// </summary>
        [XmlElement]
        public PmtpostingupdateNumber Number { get; set; }

        /// <summary>
        /// The client machine identifier
        /// </summary>
        [XmlElement]
        public string ClientId { get; set; }

        /// <summary>
        /// The property primary posting number
        /// Field NETWORKS.CHG_DTL.NETWORK_CHARGE_ID
        /// Field NETWORKS.PROP_INTRFC_PMT.POSTING_GUID
        /// </summary>
        [XmlElement(ElementName = "PostingGUID")]
        public string PostingGuid { get; set; }

        /// <summary>
        /// The zoom in key determines how the chargeable device will be identified.  If you use DID as the zoom in key
        /// then you will need to set the DID on your chargeable device.
        /// </summary>
        [XmlElement]
        public string ZoomInKey { get; set; }

        /// <summary>
        /// The account detail holds information for posting charges to an account
        /// </summary>
        [XmlElement]
        public AccountDetailType AccountDetail { get; set; }

        /// <summary>
        /// The credit card detail holds information required to post a credit card against an account
        /// </summary>
        [XmlElement]
        public CreditCardDetailType CreditCardDetail { get; set; }

        /// <summary>
        /// Bit if this is a void pmt posting
        /// </summary>
        [XmlElement]
        public bool VoidFlag { get; set; }

        /// <summary>
        /// The property id posting your transaction
        /// </summary>
        [XmlElement]
        public uint PostPropertyId { get; set; }

        /// <summary>
        /// The register id of the register posting your transaction
        /// 
        /// </summary>
        [XmlElement]
        public uint RegisterId { get; set; }

        /// <summary>
        /// The Employee Id of the staff member checking the client in
        /// </summary>
        [XmlElement]
        public ulong CashierEmpId { get; set; }

        /// <summary>
        /// The Employee Id of the staff member acting as the server on this bill
        /// </summary>
        [XmlElement]
        public ulong ServerEmpId { get; set; }

        /// <summary>
        /// The unique ID of the revenue center where the check was paid.
        /// </summary>
        [XmlElement]
        public ulong RevenueCenterId { get; set; }

        /// <summary>
        /// The check number from the POS
        /// </summary>
        [XmlElement]
        public uint CheckNumber { get; set; }

        /// <summary>
        /// The number of covers on the bill
        /// </summary>
        [XmlElement]
        public int Covers { get; set; }

        /// <summary>
        /// The Meal Period, e.g.: 0=Breakfast, 1=Lunch, 2=Dinner
        /// </summary>
        [XmlElement]
        public uint MealPeriod { get; set; }

        /// <summary>
        /// The payment id from the POS
        /// </summary>
        [XmlElement]
        public ulong PaymentId { get; set; }

        /// <summary>
        /// Gratuity paid on the check posting
        /// </summary>
        [XmlElement]
        public int TipAmount { get; set; }

        /// <summary>
        /// The payment amount
        /// </summary>
        [XmlElement]
        public int PaymentAmount { get; set; }

        /// <summary>
        /// The check total
        /// </summary>
        [XmlElement]
        public int CheckAmount { get; set; }

        /// <summary>
        /// The property origin id
        /// </summary>
        [XmlElement]
        public string ResortId { get; set; }

        /// <summary>
        /// Null leaves the element out of the request.
        /// </summary>
        [XmlElement]
        public ItemizersType Itemizers { get; set; }

        [XmlElement]
        public ExtensionsType Extension { get; set; }
    }

    [XmlType(Namespace = HtngXmlNamespaces.PaymentPosting)]
    public class AccountDetailType
    {
        [XmlElement]
        public string Account { get; set; }

        [XmlElement]
        public string Unit { get; set; }
    }

    [XmlType(Namespace = HtngXmlNamespaces.PaymentPosting)]
    public class CreditCardDetailType
    {
        /// <summary>
        /// Card data is held as plain strings in this message, so values are written exactly as
        /// set.
        /// </summary>
        [XmlElement]
        public string Account { get; set; }

        /// <summary>
        /// MMYY
        /// </summary>
        [XmlElement]
        public string ExpireDate { get; set; }

        /// <summary>
        /// Written as CVV2 regardless of the property name.
        /// </summary>
        [XmlElement(ElementName = "CVV2")]
        public string Cvv { get; set; }

        /// <summary>
        /// PMS authorization code
        /// </summary>
        [XmlElement]
        public string AuthCode { get; set; }

        /// <summary>
        /// For swiped credit cards this would be Track1Data
        /// </summary>
        [XmlElement]
        public string CardSwipeTrack1 { get; set; }

        /// <summary>
        /// For Swiped credit cards this would be Track2Data
        /// </summary>
        [XmlElement]
        public string CardSwipeTrack2 { get; set; }
    }

    [XmlType(Namespace = HtngXmlNamespaces.PaymentPosting)]
    public class ItemizersType
    {
        /// <summary>
        /// XmlArray nests the list inside its own element, one ItemizerType child per entry.
        /// </summary>
        [XmlArray]
        public List<ItemizerType> Itemizer { get; set; }
    }

    [XmlType(Namespace = HtngXmlNamespaces.PaymentPosting)]
    public class ItemizerType
    {
        /// <summary>
        /// The text value of the itemizer tag
        /// </summary>
        [XmlText]
        public string Itemizer { get; set; }

        /// <summary>
        /// The enum value is written using its member name unless an XmlEnum attribute overrides
        /// it.
        /// </summary>
        [XmlElement(ElementName = "class")]
        public Class Class { get; set; }

        /// <summary>
        /// Lower-case element names here are part of the wire format and are matched by exact case.
        /// </summary>
        [XmlElement(ElementName = "id")]
        public uint Id { get; set; }

        [XmlElement(ElementName = "name")]
        public string Name { get; set; }
    }

    [XmlType(Namespace = HtngXmlNamespaces.PaymentPosting)]
    public class ExtensionsType
    {
        [XmlArray]
        public List<ExtensionType> Extension { get; set; }
    }

    [XmlType(Namespace = HtngXmlNamespaces.PaymentPosting)]
    public class ExtensionType
    {
        /// <summary>
        /// Written as an attribute named class, not as a child element.
        /// </summary>
        [XmlAttribute(AttributeName = "class")]
        public ExtType Class { get; set; }

        [XmlElement]
        public MenuItemListType MenuItemList { get; set; }

        /// <summary>
        /// Force 8 bit binary data when serializing!
        /// Base64 encoded binary data with the conversions needed to make it text safe (text file conversion at the client)
        /// </summary>
        [XmlElement]
        public string ReceiptImage { get; set; }

        [XmlElement]
        public SignatureImageType SignatureImage { get; set; }
    }

    [XmlType(Namespace = HtngXmlNamespaces.PaymentPosting)]
    public class MenuItemListType
    {
        [XmlArray]
        public List<MenuItemType> MenuItem { get; set; }
    }

    [XmlType(Namespace = HtngXmlNamespaces.PaymentPosting)]
    public class MenuItemType
    {
        [XmlElement(ElementName = "id")]
        public string Id { get; set; }

        [XmlElement(ElementName = "name")]
        public string Name { get; set; }

        [XmlElement(ElementName = "qty")]
        public int Quantity { get; set; }

        /// <summary>
        /// Price, ExtPrice and Quantity are ints and are always emitted, even when 0.
        /// </summary>
        [XmlElement(ElementName = "price")]
        public int Price { get; set; }

        [XmlElement(ElementName = "extPrice")]
        public int ExtPrice { get; set; }
    }

    [XmlType(Namespace = HtngXmlNamespaces.PaymentPosting)]
    public class SignatureImageType
    {
        /// <summary>
        /// The text value of the signatureimage tag
        /// </summary>
        [XmlText]
        public string SignatureImage { get; set; }

        [XmlElement(ElementName = "encoding")]
        public string Encoding { get; set; }

        [XmlElement(ElementName = "imageFormat")]
        public string ImageFormat { get; set; }
    }

    [XmlType(Namespace = HtngXmlNamespaces.PaymentPosting)]
    public class PmtpostingupdateNumber
    {
        /// <summary>
        /// The type attribute carries "unit" or "resno", taken from the XmlEnum names on Type. It
        /// tells the receiver how to read NumberValue.
        /// </summary>
        [XmlAttribute(AttributeName = "type")]
        public Type NumberType { get; set; }

        /// <summary>
        /// The text content of the Number element, read according to the type attribute.
        /// </summary>
        [XmlText]
        public string NumberValue { get; set; }
    }

    /// <summary>
    /// Serves both as the lookup criteria in a request and as each result row in a response.
    /// </summary>
    [XmlType(Namespace = HtngXmlNamespaces.Reservation )]
    public class ReservationLookup
    {
       /// <summary>
       /// No XmlEnum names are set on ReservationStatusType, so the member names such as CHECKED_IN
       /// are the wire values.
       /// </summary>
       [XmlAttribute(AttributeName = "reservationStatus")]
       public ReservationStatusType ReservationStatus { get; set; }

       [XmlElement(ElementName = "ReservationID")]
       public UniqueID ReservationId { get; set; }

       [XmlElement(ElementName = "ProfileID")]
       public UniqueID ProfileId { get; set; }

       /// <summary>
       /// HotelReservation.RoomStay.RoomNumber
       /// </summary>
       [XmlElement]
       public string RoomNumber { get; set; }

       /// <summary>
       /// The date range uses the Activity namespace, while most other members use Reservation or
       /// Common.
       /// </summary>
       [XmlElement]
       public OGTimeSpan DateRange { get; set; }

       [XmlElement]
       public PersonName ProfileInfo { get; set; }

       [XmlElement]
       public Address Address { get; set; }

       [XmlElement(ElementName = "MembershipID")]
       public Membership MembershipId { get; set; }

       [XmlElement ]
       public string ConfirmationNo { get; set;}

       /// <summary>
       /// The property is PropertyId, but the element is named ResortId.
       /// </summary>
       [XmlElement( ElementName = "ResortId" )]
       public string PropertyId { get; set; }
    }

    [XmlType(Namespace = HtngXmlNamespaces.Common )]
    public class Membership
    {
       [XmlElement]
       public string MembershipType { get; set; }
       [XmlElement]
       public string MembershipNumber { get; set; }
       [XmlElement]
       public string MembershipLevel { get; set; }
       [XmlElement]
       public string MemberName { get; set; }

       /// <summary>
       /// Left out when null, through ShouldSerializeEffectiveDate. XmlSerializer finds that method
       /// by its name pattern.
       /// </summary>
       [XmlElement ]
       public DateTime? EffectiveDate { get; set; }

       /// <summary>
       /// The method name has to be ShouldSerialize followed by the exact property name, or
       /// XmlSerializer ignores it.
       /// </summary>
       public bool ShouldSerializeEffectiveDate()
       {
            return SerializationHelpers.ShouldSerialize(EffectiveDate);
       }
       [XmlElement ]
       public DateTime? ExpirationDate { get; set; }

       public bool ShouldSerializeExpirationDate()
       {
            return SerializationHelpers.ShouldSerialize(ExpirationDate);
       }

       [XmlElement ]
       public long? CurrentPoints { get; set; }

       public bool ShouldSerializeCurrentPoints()
       {
            return SerializationHelpers.ShouldSerialize( CurrentPoints );
       }
    }

    [XmlType(Namespace = HtngXmlNamespaces.Activity )]
    public class OGTimeSpan
    {
       [XmlElement]
       public DateTime Start { get; set; }

       /// <summary>
       /// Nullable, but it has no ShouldSerialize method, so a null value is still written as an
       /// element.
       /// </summary>
       [XmlElement]
       public DateTime? End { get; set; }
    }

    [XmlType(Namespace= HtngXmlNamespaces.Common )]
    public class PersonName
    {
       /// <summary>
       /// An array marked XmlElement produces repeated NameTitle elements with no wrapper element.
       /// </summary>
       [XmlElement]
       public string[] NameTitle { get; set; }

       [XmlElement]
       public string FirstName { get; set; }

       [XmlElement]
       public string[] MiddleName { get; set; }

       [XmlElement]
       public string LastName { get; set; }

       [XmlElement]
       public string[] NameSuffix { get; set; }
    }

    [XmlType(Namespace = HtngXmlNamespaces.Common )]
    public class Address
    {
       [XmlElement]
       public List<string> AddressLine { get; set; }

       [XmlElement]
       public string CityName { get; set; }

       [XmlElement]
       public string StateProv { get; set; }

       [XmlElement]
       public string CountryCode { get; set; }

       [XmlElement]
       public string PostalCode { get; set; }

    }

    ////
    //// Message classes for reservation lookup to get the property id as a resort id
    ////
    [MessageContract(WrapperNamespace = HtngXmlNamespaces.Reservation )]
    public class ReservationLookupRequest
    {
       /// <summary>
       /// The request body element is named ReservationLookupData, not the property name.
       /// </summary>
       [MessageBodyMember(Name = "ReservationLookupData", Namespace = HtngXmlNamespaces.Reservation)]
       public ReservationLookup ReservationLookup { get; set; }
    }

    [MessageContract(WrapperNamespace = HtngXmlNamespaces.Reservation )]
    public class ReservationLookupResponse
    {
        [MessageBodyMember(Namespace = HtngXmlNamespaces.Reservation)]
        public List<ReservationLookup> ReservationLookups { get; set; }

        /// <summary>
        /// Each body member is its own element inside the wrapper, whose namespace is Reservation.
        /// </summary>
        [MessageBodyMember(Namespace = HtngXmlNamespaces.Reservation)]
        public ResultStatus Result { get; set; }
    }

    [XmlType(Namespace = HtngXmlNamespaces.Common)]
    public class ResultStatus
    {
        /// <summary>
        /// Absent attributes read as FAIL, the first member of ResultStatusFlag.
        /// </summary>
        [XmlAttribute(AttributeName = "resultStatusFlag")]
        public ResultStatusFlag ResultStatusFlag { get; set; }

        /// <summary>
        /// Result codes have meanings, you must deal with them in a switch.
        /// </summary>
        [XmlAttribute(AttributeName = "code")]
        public string Code { get; set; }

        /// <summary>
        /// Error messages
        /// </summary>
        [XmlElement]
        public TextList Text { get; set; }

        /// <summary>
        /// NETWORKS.CHG_DTL.MULTIUSE_ID
        /// </summary>
        [XmlElement(ElementName = "IDs")]
        public UniqueIDList Ids { get; set; }
    }

    [XmlType(Namespace = HtngXmlNamespaces.Common)]
    public class UniqueIDList
    {
        /// <summary>
        /// Repeated UniqueID elements directly under IDs, with no further wrapper.
        /// </summary>
        [XmlElement]
        public UniqueID[] UniqueID { get; set; }
    }

    [XmlType(Namespace = HtngXmlNamespaces.Common)]
    public class UniqueID
    {
        [XmlText]
        public string Value { get; set; }

        [XmlAttribute]
        public string Source { get; set; }
    }

    [XmlType(Namespace = HtngXmlNamespaces.Common)]
    public class TextList
    {
        [XmlElement]
        public Text[] TextElement { get; set; }
    }

    [XmlType(Namespace = HtngXmlNamespaces.Common)]
    public class Text
    {
        /// <summary>
        /// Each Text item nests a child element also named Text, which holds the message string.
        /// </summary>
        [XmlElement(ElementName = "Text")]
        public string Txt { get; set; }

        [XmlAttribute(AttributeName = "language")]
        public string Language { get; set; }
    }
}
