/*
 * Checks the XML that XmlSerializer writes for the HTNG 2008A request bodies. Body reads the
 * message contract type by reflection to find its body member. It uses that member's name and
 * namespace as the serializer's root, then parses the output back into an XElement. Each test
 * fills a body object, passes it through Body and asserts element and attribute names, their
 * namespaces, their values, and which unset members are left out.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.ServiceModel;
using System.Xml.Linq;
using System.Xml.Serialization;
using InternetChargesClient.Contracts.Htng2008A;
using InternetChargesClient.Contracts.Htng2008A.DataContracts;
using Xunit;

namespace InternetChargesClientContracts.Tests
{
    /// <summary>
    /// The XML that the HTNG 2008A message types lay down: each body is the element that the message
    /// contract names (its MessageBodyMember), written by XmlSerializer from the types' Xml* attributes.
    /// </summary>
    public class HtngXmlTests
    {
        /// <summary>
        /// XNamespace values let lookups build qualified names as Pmt + "name", so an element in a
        /// different namespace is not found.
        /// </summary>
        private static readonly XNamespace Pmt = HtngXmlNamespaces.PaymentPosting;
        private static readonly XNamespace Res = HtngXmlNamespaces.Reservation;
        private static readonly XNamespace Common = HtngXmlNamespaces.Common;
        private static readonly XNamespace Activity = HtngXmlNamespaces.Activity;

        /// <summary>Serialises a body as the element its message contract's body member names.</summary>
        private static XElement Body<TMessage, TBody>(TBody body)
        {
            // Select yields null for properties without the attribute, and Single throws unless
            // exactly one property carries it, so this helper only suits contracts with one body
            // member.
            var member = typeof(TMessage).GetProperties()
                .Select(p => p.GetCustomAttribute<MessageBodyMemberAttribute>())
                .Single(a => a != null);
            // Passing an XmlRootAttribute to the serializer overrides the body type's own root, so
            // the element takes the contract member's name and namespace.
            var root = new XmlRootAttribute(member.Name) { Namespace = member.Namespace };
            var writer = new StringWriter();
            new XmlSerializer(typeof(TBody), root).Serialize(writer, body);
            return XElement.Parse(writer.ToString());
        }

        [Fact]
        public void PostingIsLaidDownInThePaymentPostingNamespaceWithItsWireNames()
        {
            var posting = new PmtPostingUpdate
            {
                Number = new PmtpostingupdateNumber { NumberType = InternetChargesClient.Contracts.Htng2008A.DataContracts.Type.ResNumber, NumberValue = "4711" },
                ClientId = "WS-7",
                PostingGuid = "0C1D2E3F",
                CreditCardDetail = new CreditCardDetailType { Account = "4111111111111111", ExpireDate = "1230", Cvv = "123" },
                PaymentAmount = 995
            };

            XElement xml = Body<PostPaymentRequest, PmtPostingUpdate>(posting);

            // The root is the contract member's lowercase name, not the type name
            // PmtPostingUpdate.
            Assert.Equal(Pmt + "pmtpostingupdate", xml.Name);
            // No element at any depth, including those inside CreditCardDetail, may fall into
            // another namespace.
            Assert.All(xml.Descendants(), e => Assert.Equal(Pmt, e.Name.Namespace));
            // The enum member Type.ResNumber must appear as the attribute text "resno".
            Assert.Equal("resno", (string)xml.Element(Pmt + "Number").Attribute("type"));
            Assert.Equal("4711", xml.Element(Pmt + "Number").Value);
            // Wire names differ from property names here: PostingGuid is written as PostingGUID,
            // and below Cvv is written as CVV2.
            Assert.Equal("0C1D2E3F", (string)xml.Element(Pmt + "PostingGUID"));
            Assert.Equal("123", (string)xml.Element(Pmt + "CreditCardDetail").Element(Pmt + "CVV2"));
            Assert.Equal("995", (string)xml.Element(Pmt + "PaymentAmount"));
            // Values left unset are left out; the numbers and the void flag are always written.
            foreach (string name in new[] { "ZoomInKey", "AccountDetail", "ResortId", "Itemizers", "Extension" })
                Assert.Null(xml.Element(Pmt + name));
            // AuthCode was never set on the card detail, so it must be absent.
            Assert.Null(xml.Element(Pmt + "CreditCardDetail").Element(Pmt + "AuthCode"));
            // VoidFlag and TipAmount were never set, yet they appear with their defaults false and
            // 0.
            Assert.Equal("false", (string)xml.Element(Pmt + "VoidFlag"));
            Assert.Equal("0", (string)xml.Element(Pmt + "TipAmount"));
        }

        [Fact]
        public void LookupRequestCarriesItsStatusAttributeAndTheCommonAndActivityTypes()
        {
            var lookup = new ReservationLookup
            {
                ReservationStatus = ReservationStatusType.CHECKED_IN,
                ReservationId = new UniqueID { Value = "4711", Source = "PMS" },
                RoomNumber = "101",
                DateRange = new OGTimeSpan { Start = new DateTime(2024, 5, 1), End = new DateTime(2024, 5, 3) },
                ProfileInfo = new PersonName { FirstName = "Ann", LastName = "Lee" },
                MembershipId = new Membership { MembershipNumber = "X1", ExpirationDate = new DateTime(2025, 1, 31) },
                PropertyId = "1"
            };

            XElement xml = Body<ReservationLookupRequest, ReservationLookup>(lookup);

            // The reservation body lands in the Res namespace under the contract's name
            // ReservationLookupData.
            Assert.Equal(Res + "ReservationLookupData", xml.Name);
            // The status is written as an attribute using the enum member's name, not as a child
            // element.
            Assert.Equal("CHECKED_IN", (string)xml.Attribute("reservationStatus"));
            XElement id = xml.Element(Res + "ReservationID");
            Assert.Equal("4711", id.Value);
            Assert.Equal("PMS", (string)id.Attribute("Source"));
            Assert.Equal("101", (string)xml.Element(Res + "RoomNumber"));
            // PropertyId goes out as the ResortId element.
            Assert.Equal("1", (string)xml.Element(Res + "ResortId"));
            // Children of nested types take their own namespace; Start is in Activity although
            // DateRange is in Res. A DateTime with no kind is written with no offset.
            Assert.Equal("2024-05-01T00:00:00", (string)xml.Element(Res + "DateRange").Element(Activity + "Start"));
            Assert.Equal("Lee", (string)xml.Element(Res + "ProfileInfo").Element(Common + "LastName"));
            // The membership's unset dates and points are left out through its ShouldSerialize methods.
            XElement membership = xml.Element(Res + "MembershipID");
            Assert.Equal("X1", (string)membership.Element(Common + "MembershipNumber"));
            Assert.Equal("2025-01-31T00:00:00", (string)membership.Element(Common + "ExpirationDate"));
            Assert.Null(membership.Element(Common + "EffectiveDate"));
            Assert.Null(membership.Element(Common + "CurrentPoints"));
            // Elements for members the lookup left unset must not appear.
            foreach (string name in new[] { "ProfileID", "Address", "ConfirmationNo" })
                Assert.Null(xml.Element(Res + name));
        }
    }
}
