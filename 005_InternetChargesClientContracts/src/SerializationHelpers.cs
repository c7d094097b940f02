/*
 * These helpers back XmlSerializer's ShouldSerialize{Property} methods, so a nullable value or
 * reference is serialized only when it is present.
 */
namespace InternetChargesClient.Contracts
{
    public class SerializationHelpers
    {
        /// <summary>
        /// For example, when Membership.CurrentPoints is null this returns false, and the
        /// CurrentPoints element is skipped.
        /// </summary>
        public static bool ShouldSerialize<T>(T? nullableType) where T: struct
        {
            return nullableType.HasValue;
        }

        public static bool ShouldSerialize<T>(T nullableType) where T: class
        {
            return nullableType != null;
        }
    }
}
