/*
 * This interface extends the HTNG 2008A charges contract with an operation that returns the client
 * configuration, so one service exposes lookup, posting and configuration.
 */
using System.ServiceModel;
using InternetChargesClient.Contracts.Htng2008A.DataContracts;

namespace InternetChargesClient.Contracts
{
    [ServiceContract]
    public interface IInternetChargesService : Htng2008A.ServiceContracts.IInternetChargesService
    {
        [OperationContract]
        InternetChargesClientConfiguration GetInternetChargesConfiguration();
    }
}
