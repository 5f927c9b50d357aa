using AlvaRen.Driver;

namespace AlvaRen.Lookups.Driver
{
    /// <summary>
    /// Holds the results of a driver lookup
    /// </summary>
    public class Results:Objects.BaseObject
    {
        /// <summary>
        /// Filled only when the reply reports exactly one record. Otherwise partialDriver is filled
        /// and this stays null.
        /// </summary>
        public DriverObject driver;
        public PartialDriverObject[] partialDriver;
    }
}
