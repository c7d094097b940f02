/*
 * These are the namespace URIs shared by the HTNG contract types, and each data type and message
 * wrapper picks one of the four through its Namespace setting.
 */
namespace InternetChargesClient.Contracts.Htng2008A
{
    /// <summary>
    /// The HTNG Namespaces
    /// </summary>
    public static class HtngXmlNamespaces
    {
        /// <summary>
        /// The verbatim @ prefix changes nothing here, since none of these strings contains a
        /// backslash.
        /// </summary>
        public const string Reservation = @"http://htng.org/PWSWG/2006/08/SingleGuestItinerary/Reservation/Types";
        public const string Activity = "http://htng.org/PWSWG/2006/08/SingleGuestItinerary/Activity/Types";
        public const string Common = @"http://htng.org/PWSWG/2006/08/SingleGuestItinerary/Common/Types";

        public const string PaymentPosting = @"http://htng.org/PWSWG/2006/08/SingleGuestItinerary/PaymentPosting/Types";
    }
}
