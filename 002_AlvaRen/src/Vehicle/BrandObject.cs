/*
 * Holds a vehicle brand record as three strings: a brand code, a date kept as text, and a
 * jurisdiction code.
 */
namespace AlvaRen.Vehicle
{
    public class BrandObject
    {
        public string VehicleBrandCode { get; set; }
        public string BrandDate { get; set; }
        public string JurisdictionCode { get; set; }

        /// <summary>
        /// Sets every property to an empty string so a new instance starts with no null values.
        /// </summary>
        public BrandObject()
        {
            this.VehicleBrandCode = "";
            this.BrandDate = "";
            this.JurisdictionCode = "";
        }
    }
}
