/*
 * Holds one driver's license record as plain string values, plus a link to the license holder's
 * CustomerObject and an array of RestrictionsObject entries, one per restriction. Both classes are
 * passive containers: each property reads and writes its backing field directly with no
 * validation, so any string, null included, can be stored. The constructors set every string to ""
 * so callers can read or concatenate them without null checks, but the customer and restrictions
 * references stay null until assigned. DriverObject inherits the status, error and raw-data fields
 * of BaseObject, while RestrictionsObject does not.
 */
using AlvaRen.Objects;

namespace AlvaRen.Driver
{
    public class DriverObject : BaseObject
    {
        private string _DriverLicenseNumber;
        private string _EligibilityStatus;
        private string _PriorDriverLicenseNumber;
        private string _LicenseType;
        private string _IssueDate;
        private string _ExpireDate;
        private string _OrganDonorFlag;
        private string _MotorcycleStatus;
        private CustomerObject _customer;
        private RestrictionsObject[] _restrictions;

        /// <summary>
        /// Leaves customer and restrictions unset, so code reading a freshly built driver must
        /// check both for null before use.
        /// </summary>
        public DriverObject()
        {
            DriverLicenseNumber = "";
            EligibilityStatus = "";
            PriorDriverLicenseNumber = "";
            LicenseType = "";
            IssueDate = "";
            ExpireDate = "";
            OrganDonorFlag = "";
            MotorcycleStatus = "";
        }  

        public string DriverLicenseNumber
        {
            get { return _DriverLicenseNumber; }
            set { _DriverLicenseNumber = value; }
        }
        public string EligibilityStatus
        {
            get { return _EligibilityStatus; }
            set { _EligibilityStatus = value; }
        }
        public string PriorDriverLicenseNumber
        {
            get { return _PriorDriverLicenseNumber; }
            set { _PriorDriverLicenseNumber = value; }
        }
        public string LicenseType
        {
            get { return _LicenseType; }
            set { _LicenseType = value; }
        }
        /// <summary>
        /// Dates are kept as unparsed strings in whatever form they were set; nothing here
        /// converts, checks or compares them.
        /// </summary>
        public string IssueDate
        {
            get { return _IssueDate; }
            set { _IssueDate = value; }
        }
        public string ExpireDate
        {
            get { return _ExpireDate; }
            set { _ExpireDate = value; }
        }
        public string OrganDonorFlag
        {
            get { return _OrganDonorFlag; }
            set { _OrganDonorFlag = value; }
        }
        public string MotorcycleStatus
        {
            get { return _MotorcycleStatus; }
            set { _MotorcycleStatus = value; }
        }
        public CustomerObject customer
        {
            get { return _customer; }
            set { _customer = value; }
        }
        /// <summary>
        /// Returns the array reference itself, so changing an element through this getter changes
        /// it for every holder of the same array.
        /// </summary>
        public RestrictionsObject[] restrictions
        {
            get { return _restrictions; }
            set { _restrictions = value; }
        }
    }

    /// <summary>
    /// Describes a single restriction on the license; a driver carries an array of these, and a
    /// null or empty array means none were set.
    /// </summary>
    public class RestrictionsObject
    {
        private string _RestrictCode;
        private string _RestrictCodeDescription;
        private string _RestrictExpireDate;

        public RestrictionsObject()
        {
            RestrictCode = "";
            RestrictCodeDescription = "";
            RestrictExpireDate = "";
        }

        public string RestrictCode
        {
            get { return _RestrictCode; }
            set { _RestrictCode = value; }
        }

        public string RestrictCodeDescription
        {
            get { return _RestrictCodeDescription; }
            set { _RestrictCodeDescription = value; }
        }

        public string RestrictExpireDate
        {
            get { return _RestrictExpireDate; }
            set { _RestrictExpireDate = value; }
        }
    }
}
