/*
 * This interface returns the stored client configuration for internet charges.
 */
namespace InternetChargesClient.Contracts
{
    public interface IInternetChargesBusiness
    {
        InternetChargesClientConfiguration GetInternetChargesConfiguration();        
    }
}
