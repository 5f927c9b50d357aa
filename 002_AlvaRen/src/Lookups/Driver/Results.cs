using AlvaRen.Driver;
using AlvaRen.Objects;

namespace AlvaRen.Lookups.Driver
{   
    public class Results : BaseObject
    {
        /// <summary>
        /// Starts as an empty array, so callers can loop over it without a null check. driver
        /// starts null.
        /// </summary>
        public PartialDriverObject[] partialDriver = new PartialDriverObject[0];
        public DriverObject driver = null;

        public Results()
        {
        }
    }
}
