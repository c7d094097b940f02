/*
 * This contract passes the posting types directly instead of the HTNG message wrappers. No
 * XmlSerializerFormat is set, so WCF's default serializer applies.
 */
namespace InternetChargesClient.Contracts.Htng2008A.ServiceContracts
{
    using System.ServiceModel;
    using InternetChargesClient.Contracts.Htng2008A.DataContracts;

    [ServiceContract]
    public interface IInternetChargesService
    {
        [OperationContract]
        ReservationLookupResponse LookupReservation( ReservationLookupRequest lookupRequest );

        [OperationContract]
        PmtPostingResults PostPayment( PmtPostingUpdate postingRequest );
    }
}
