/*
 * This is the WCF contract for the HTNG 2008A endpoint. XmlSerializerFormat makes the XmlElement,
 * XmlAttribute and XmlEnum settings on the message types decide the SOAP body layout.
 */
using System;
using System.ServiceModel;
using InternetChargesClient.Contracts.Htng2008A.DataContracts;

namespace InternetChargesClient.Contracts.Htng2008A.ServiceContracts
{
    [ServiceContract]
    [XmlSerializerFormat]
    public interface IHtng2008AService
    {
        /// <summary>
        /// WCF dispatches on Action by default, so these URIs must match the ones the service side
        /// expects.
        /// </summary>
        [OperationContract
             (Action = "http://htng.org/PWSWG/2006/08/SingleGuestItinerary#ReservationLookup",
              ReplyAction = "http://htng.org/PWSWG/2006/08/SingleGuestItinerary#ReservationLookupResponse")]
        ReservationLookupResponse LookupReservation( ReservationLookupRequest lookupRequest );

        /// <summary>
        /// The request and response are unwrapped message contracts, so the body holds the
        /// pmtpostingupdate or pmtpostingresults element directly.
        /// </summary>
        [OperationContract
             (Action = "http://htng.org/PWSWG/2006/08/SingleGuestItinerary#PostPayment",
              ReplyAction = "http://htng.org/PWSWG/2006/08/SingleGuestItinerary#PostPaymentResponse" )]
        PostPaymentResponse PostPayment( PostPaymentRequest postingRequest );
    }
}
