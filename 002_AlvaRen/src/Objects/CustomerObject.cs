/*
 * Holds one customer's record as a flat set of string properties: identity and name, business
 * identifiers, demographic values, a run of flag values, and two parallel address blocks, one for
 * mailing and one for residence, plus an array of StopObject entries. Every property is a direct
 * pass-through to its private field with no parsing or validation, so a setter stores whatever
 * string it is given, null included. The constructor fills each string with "" so unset values
 * read as empty text. A DriverObject links to one of these through its customer property. Unlike
 * the driver classes, this type does not derive from BaseObject, so it carries no raw data, status
 * or error fields.
 */
namespace AlvaRen.Objects
{
    /// <summary>
    /// Instances are created empty and filled property by property; nothing enforces that any field
    /// is present, so a caller that needs a name or an address must test for "" itself.
    /// </summary>
    public class CustomerObject
    {
        /// <summary>
        /// Backing fields appear in the same order as the constructor assignments and the public
        /// properties, which keeps the three lists easy to match when a field is added.
        /// </summary>
        private string _CustomerNumber;
        private string _VehicleNumber;
        private string _JointOwnershipNumber;
        private string _JointOwnershipTypeCode;
        private string _CustomerType;
        /// <summary>
        /// FeidNumber and FeidSuffix are kept as two separate strings; nothing here joins them into
        /// one value.
        /// </summary>
        private string _FeidNumber;
        private string _FeidSuffix;
        private string _CompanyName;
        private string _DriverLicenseNumber;
        private string _LastName;
        private string _MiddleName;
        private string _FirstName;
        private string _NameSuffix;
        private string _ResidenceCounty;
        private string _ResidenceStatus;
        /// <summary>
        /// Demographic values such as SexCode, Height and DateOfBirth are plain strings too, so a
        /// height or birth date is kept exactly as supplied, with no unit, format or range check.
        /// </summary>
        private string _SexCode;
        private string _Race;
        private string _Height;
        private string _DateOfBirth;
        /// <summary>
        /// Each flag field, like EltStatus and ResidenceStatus, is a string and not a bool, so its
        /// meaning rests on the code value stored; "" after construction means unset, not false.
        /// </summary>
        private string _TowingCompanyFlag;
        private string _EltStatus;
        private string _DealerLicenseNumber;
        private string _MailSuppressionFlag;
        private string _AddressNonDisclosureFlag;
        private string _LawEnforcementFlag;
        private string _HandicapEligibleFlag;
        private string _SexualPredatorFlag;
        /// <summary>
        /// Mailing and residential addresses use the same nine parts in the same order; adding a
        /// part to one block without the other and the constructor leaves the two addresses out of
        /// step.
        /// </summary>
        private string _MailingAddressNumber;
        private string _MailingStreetAddress;
        private string _MailingApartmentNumber;
        private string _MailingCity;
        private string _MailingStateCode;
        private string _MailingCountryCode;
        /// <summary>
        /// Zip code and its plus part are separate strings, and a foreign postal code has its own
        /// field, so a domestic and a foreign code can both be set at once; nothing here chooses
        /// between them.
        /// </summary>
        private string _MailingZipCode;
        private string _MailingZipPlus;
        private string _MailingForeignPostalCode;
        private string _ResidentialAddressNumber;
        private string _ResidentialStreetAddress;
        private string _ResidentialApartmentNumber;
        private string _ResidentialCity;
        private string _ResidentialStateCode;
        private string _ResidentialCountryCode;
        private string _ResidentialZipCode;
        private string _ResidentialZipPlus;
        private string _ResidentialForeignPostalCode;
        /// <summary>
        /// The only field that is not a string; the constructor does not set it, so it stays null
        /// until assigned, unlike every string field, which starts as "".
        /// </summary>
        private StopObject[] _stops;

        /// <summary>
        /// Assigns "" through each public setter rather than the fields directly, covering all
        /// forty-five string properties; stops is left out, so a new customer has null stops.
        /// </summary>
        public CustomerObject()
        {
            //Initializing
            CustomerNumber = "";
            VehicleNumber = "";
            JointOwnershipNumber = "";
            JointOwnershipTypeCode = "";
            CustomerType = "";
            FeidNumber = "";
            FeidSuffix = "";
            CompanyName = "";
            DriverLicenseNumber = "";
            LastName = "";
            MiddleName = "";
            FirstName = "";
            NameSuffix = "";
            ResidenceCounty = "";
            ResidenceStatus = "";
            SexCode = "";
            Race = "";
            Height = "";
            DateOfBirth = "";
            TowingCompanyFlag = "";
            EltStatus = "";
            DealerLicenseNumber = "";
            MailSuppressionFlag = "";
            AddressNonDisclosureFlag = "";
            LawEnforcementFlag = "";
            HandicapEligibleFlag = "";
            SexualPredatorFlag = "";
            MailingAddressNumber = "";
            MailingStreetAddress = "";
            MailingApartmentNumber = "";
            MailingCity = "";
            MailingStateCode = "";
            MailingCountryCode = "";
            MailingZipCode = "";
            MailingZipPlus = "";
            MailingForeignPostalCode = "";
            ResidentialAddressNumber = "";
            ResidentialStreetAddress = "";
            ResidentialApartmentNumber = "";
            ResidentialCity = "";
            ResidentialStateCode = "";
            ResidentialCountryCode = "";
            ResidentialZipCode = "";
            ResidentialZipPlus = "";
            ResidentialForeignPostalCode = "";
        }

        /// <summary>
        /// CustomerNumber and VehicleNumber are independent strings; setting one neither changes
        /// nor checks the other.
        /// </summary>
        public string CustomerNumber
        {
            get { return _CustomerNumber; }
            set { _CustomerNumber = value; }
        }

        public string VehicleNumber
        {
            get { return _VehicleNumber; }
            set { _VehicleNumber = value; }
        }
        public string JointOwnershipNumber
        {
            get { return _JointOwnershipNumber; }
            set { _JointOwnershipNumber = value; }
        }
        public string JointOwnershipTypeCode
        {
            get { return _JointOwnershipTypeCode; }
            set { _JointOwnershipTypeCode = value; }
        }
        public string CustomerType
        {
            get { return _CustomerType; }
            set { _CustomerType = value; }
        }
        public string FeidNumber
        {
            get { return _FeidNumber; }
            set { _FeidNumber = value; }
        }
        public string FeidSuffix
        {
            get { return _FeidSuffix; }
            set { _FeidSuffix = value; }
        }
        public string CompanyName
        {
            get { return _CompanyName; }
            set { _CompanyName = value; }
        }
        /// <summary>
        /// Shares its name with DriverObject.DriverLicenseNumber, but the two are separate fields:
        /// setting a driver's license number does not update the linked customer's value, or the
        /// reverse.
        /// </summary>
        public string DriverLicenseNumber
        {
            get { return _DriverLicenseNumber; }
            set { _DriverLicenseNumber = value; }
        }
        public string LastName
        {
            get { return _LastName; }
            set { _LastName = value; }
        }
        public string MiddleName
        {
            get { return _MiddleName; }
            set { _MiddleName = value; }
        }
        public string FirstName
        {
            get { return _FirstName; }
            set { _FirstName = value; }
        }
        public string NameSuffix
        {
            get { return _NameSuffix; }
            set { _NameSuffix = value; }
        }
        /// <summary>
        /// ResidenceCounty also appears on PartialDriverObject; the values are not linked, and each
        /// object keeps its own field.
        /// </summary>
        public string ResidenceCounty
        {
            get { return _ResidenceCounty; }
            set { _ResidenceCounty = value; }
        }
        public string ResidenceStatus
        {
            get { return _ResidenceStatus; }
            set { _ResidenceStatus = value; }
        }
        public string SexCode
        {
            get { return _SexCode; }
            set { _SexCode = value; }
        }
        public string Race
        {
            get { return _Race; }
            set { _Race = value; }
        }
        public string Height
        {
            get { return _Height; }
            set { _Height = value; }
        }
        /// <summary>
        /// Returned exactly as stored, so comparing or sorting by this value compares text, not
        /// dates.
        /// </summary>
        public string DateOfBirth
        {
            get { return _DateOfBirth; }
            set { _DateOfBirth = value; }
        }
        public string TowingCompanyFlag
        {
            get { return _TowingCompanyFlag; }
            set { _TowingCompanyFlag = value; }
        }
        public string EltStatus
        {
            get { return _EltStatus; }
            set { _EltStatus = value; }
        }
        public string DealerLicenseNumber
        {
            get { return _DealerLicenseNumber; }
            set { _DealerLicenseNumber = value; }
        }
        public string MailSuppressionFlag
        {
            get { return _MailSuppressionFlag; }
            set { _MailSuppressionFlag = value; }
        }
        public string AddressNonDisclosureFlag
        {
            get { return _AddressNonDisclosureFlag; }
            set { _AddressNonDisclosureFlag = value; }
        }
        public string LawEnforcementFlag
        {
            get { return _LawEnforcementFlag; }
            set { _LawEnforcementFlag = value; }
        }
        public string HandicapEligibleFlag
        {
            get { return _HandicapEligibleFlag; }
            set { _HandicapEligibleFlag = value; }
        }
        public string SexualPredatorFlag
        {
            get { return _SexualPredatorFlag; }
            set { _SexualPredatorFlag = value; }
        }
        public string MailingAddressNumber
        {
            get { return _MailingAddressNumber; }
            set { _MailingAddressNumber = value; }
        }
        public string MailingStreetAddress
        {
            get { return _MailingStreetAddress; }
            set { _MailingStreetAddress = value; }
        }
        public string MailingApartmentNumber
        {
            get { return _MailingApartmentNumber; }
            set { _MailingApartmentNumber = value; }
        }
        public string MailingCity
        {
            get { return _MailingCity; }
            set { _MailingCity = value; }
        }
        public string MailingStateCode
        {
            get { return _MailingStateCode; }
            set { _MailingStateCode = value; }
        }
        public string MailingCountryCode
        {
            get { return _MailingCountryCode; }
            set { _MailingCountryCode = value; }
        }
        public string MailingZipCode
        {
            get { return _MailingZipCode; }
            set { _MailingZipCode = value; }
        }
        public string MailingZipPlus
        {
            get { return _MailingZipPlus; }
            set { _MailingZipPlus = value; }
        }
        /// <summary>
        /// Kept apart from MailingZipCode and MailingZipPlus, so a record can carry both kinds of
        /// code.
        /// </summary>
        public string MailingForeignPostalCode
        {
            get { return _MailingForeignPostalCode; }
            set { _MailingForeignPostalCode = value; }
        }
        /// <summary>
        /// Start of the residential address properties, matching the mailing block one for one.
        /// </summary>
        public string ResidentialAddressNumber
        {
            get { return _ResidentialAddressNumber; }
            set { _ResidentialAddressNumber = value; }
        }
        public string ResidentialStreetAddress
        {
            get { return _ResidentialStreetAddress; }
            set { _ResidentialStreetAddress = value; }
        }
        public string ResidentialApartmentNumber
        {
            get { return _ResidentialApartmentNumber; }
            set { _ResidentialApartmentNumber = value; }
        }
        public string ResidentialCity
        {
            get { return _ResidentialCity; }
            set { _ResidentialCity = value; }
        }
        public string ResidentialStateCode
        {
            get { return _ResidentialStateCode; }
            set { _ResidentialStateCode = value; }
        }
        public string ResidentialCountryCode
        {
            get { return _ResidentialCountryCode; }
            set { _ResidentialCountryCode = value; }
        }
        public string ResidentialZipCode
        {
            get { return _ResidentialZipCode; }
            set { _ResidentialZipCode = value; }
        }
        public string ResidentialZipPlus
        {
            get { return _ResidentialZipPlus; }
            set { _ResidentialZipPlus = value; }
        }
        public string ResidentialForeignPostalCode
        {
            get { return _ResidentialForeignPostalCode; }
            set { _ResidentialForeignPostalCode = value; }
        }
        /// <summary>
        /// Returns the array reference itself, so changes made to its elements through this getter
        /// are seen by every holder of the same array; null until set.
        /// </summary>
        public StopObject[] stops
        {
            get { return _stops; }
            set { _stops = value; }
        }
    }
}
