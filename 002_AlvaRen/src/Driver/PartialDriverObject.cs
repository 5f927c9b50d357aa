/*
 * Carries the short driver profile returned by a lookup: license number, county of residence, name
 * parts and one more demographic value, each stored as a string. Every property is a direct
 * pass-through to its backing field, and the constructor sets all seven to "" so an unfilled
 * profile reads as empty text rather than null. Unlike DriverObject it holds no CustomerObject or
 * restrictions, and a lookup result keeps these profiles in an array alongside at most one full
 * driver.
 */
using AlvaRen.Objects;

namespace AlvaRen.Driver
{
    /**
    Partial Driver object is returned as a lookup driver profile
    */

    public class PartialDriverObject : BaseObject
    {
        private string _DriverLicenseNumber;
        private string _ResidenceCounty;
        private string _FirstName;
        private string _MiddleName;
        private string _LastName;
        private string _NameSuffix;
        private string _Race;

        public PartialDriverObject()
        {
            DriverLicenseNumber = "";
            ResidenceCounty = "";
            FirstName = "";
            MiddleName = "";
            LastName = "";
            NameSuffix = "";
            Race = "";
        }

        public string DriverLicenseNumber
        {
            get { return _DriverLicenseNumber; }
            set { _DriverLicenseNumber = value; }
        }
        public string ResidenceCounty
        {
            get { return _ResidenceCounty; }
            set { _ResidenceCounty = value; }
        }
        public string FirstName
        {
            get { return _FirstName; }
            set { _FirstName = value; }
        }
        public string MiddleName
        {
            get { return _MiddleName; }
            set { _MiddleName = value; }
        }
        public string LastName
        {
            get { return _LastName; }
            set { _LastName = value; }
        }
        public string NameSuffix
        {
            get { return _NameSuffix; }
            set { _NameSuffix = value; }
        }
        public string Race
        {
            get { return _Race; }
            set { _Race = value; }
        }
    }
}
