/*
 * Defines plain data holders for a vehicle registration record and the owners attached to it.
 * Every scalar property is a string that defaults to empty, including dates, counts, codes and
 * flags, so no parsing, typing or validation happens in these classes. A registration nests arrays
 * of owners and stops, and each owner in turn nests the customer records tied to it.
 */
using AlvaRen.Objects;

namespace AlvaRen.Vehicle
{
    public class RegistrationObject
    {
        public string RegistrationNumber { get; set; } = "";
        public string RegistrationType { get; set; } = "";
        public string VehicleNumber { get; set; } = "";
        public string RegistrationStatusCode { get; set; } = "";
        public string RegistrationUse { get; set; } = "";
        public string VehicleClassCode { get; set; } = "";
        /// <summary>
        /// Dates are held as raw strings, so callers must parse them, and an unset date reads as an
        /// empty string rather than a null.
        /// </summary>
        public string EffectiveDate { get; set; } = "";
        public string ExpirationDate { get; set; } = "";
        public string FleetNumber { get; set; } = "";
        public string CancellationDate { get; set; } = "";
        public string CancelReasonCode { get; set; } = "";
        public string InitialFeePaidCode { get; set; } = "";
        public string BiennialRegistrationFlag { get; set; } = "";
        public string LegislativeIndicatorFlag { get; set; } = "";
        public string UsDotNumber { get; set; } = "";
        public string RegistrationOnlyReasonCode { get; set; } = "";
        public string TemporaryLpIssueReasonCode { get; set; } = "";
        public string RegistrationOnlyFlag { get; set; } = "";
        public string OwnerUnitNumber { get; set; } = "";
        public string CityCode { get; set; } = "";
        public string CountyCode { get; set; } = "";
        public string RentalParkFlag { get; set; } = "";
        public string LicensePlateType { get; set; } = "";
        public string LicensePlateCode { get; set; } = "";
        public string LicensePlateNumber { get; set; } = "";
        public string TrueLicensePlateNumber { get; set; } = "";
        public string LicensePlateStatusCode { get; set; } = "";
        public string PlateReplacementReasonCode { get; set; } = "";
        public string PlateIssueDate { get; set; } = "";
        public string PlateExpirationDate { get; set; } = "";
        public string ArfCredit { get; set; } = "";
        public string DecalNumber { get; set; } = "";
        public string DecalYear { get; set; } = "";
        public string DecalType { get; set; } = "";
        public string DecalReplacementReasonCode { get; set; } = "";
        public string DecalIssueDate { get; set; } = "";
        public string HovDecalNumber { get; set; } = "";
        public string HovDecalYear { get; set; } = "";
        public string HovExpirationDate { get; set; } = "";
        public string HovDecalReplacementReasonCode { get; set; } = "";
        public string DealerLicenseNumber { get; set; } = "";
        /// <summary>
        /// OwnerCount and StopCount are free-standing strings, and nothing here keeps them in step
        /// with the lengths of registrationOwners or stops.
        /// </summary>
        public string OwnerCount { get; set; } = "";
        public string StopCount { get; set; } = "";
        /// <summary>
        /// Unlike the string properties, both nested arrays default to null rather than empty, so a
        /// reader must check for null before iterating.
        /// </summary>
        public RegistrationOwnerObject[] registrationOwners { get; set; } = null;
        public StopObject[] stops { get; set; } = null;

    }

    /// <summary>
    /// Links a customer number to a registration number; its RegistrationCustomers array also
    /// defaults to null until it is filled.
    /// </summary>
    public class RegistrationOwnerObject
    {
        public string CustomerNumber { get; set; } = "";
        public string RegistrationNumber { get; set; } = "";
        public string JointOwnershipNumber { get; set; } = "";
        public CustomerObject[] RegistrationCustomers { get; set; } = null;

    }
}
