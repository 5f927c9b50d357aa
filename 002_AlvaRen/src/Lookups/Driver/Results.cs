using AlvaRen.Driver;
using AlvaRen.Objects;

namespace AlvaRen.Lookups.Driver
{
    /// <summary>
    /// Holds the results of a driver lookup
    /// </summary>
    public class Results : BaseObject
    {
        /// <summary>
        /// Starts as an empty array, so callers can loop over it without a null check. driver
        /// starts null.
        /// </summary>
        public PartialDriverObject[] partialDriver = new PartialDriverObject[0];
        /// <summary>
        /// Filled only when the reply reports exactly one record. Otherwise partialDriver is filled
        /// and this stays null.
        /// </summary>
        public DriverObject driver = null;

        public Results()
        {
        }
    }
}
