/*
 * Carries one vehicle or vessel record as a flat set of string properties together with arrays of
 * owners, liens, stops and brands. No value is parsed or checked here: dates, prices, weights,
 * counts and flags all stay as raw text, so any conversion belongs to whoever fills or reads the
 * object. The constructor runs the BaseObject constructor first and then sets every string
 * property to an empty string, which lets callers compare or concatenate them without null checks.
 */
using System.Xml.Serialization;
using System.Xml.Schema;

using System.Data.SqlClient;

using System.Runtime.Serialization.Json;

 
using AlvaRen.Objects;



namespace AlvaRen.Vehicle
{
    /// <summary>
    /// Inherits from BaseObject; whatever that base sets up happens before the property defaults
    /// below, because the constructor chains to base() first.
    /// </summary>
    public class VehicleObject : BaseObject
    {
        public string VehicleNumber { set; get; }
        public string VehicleType { set; get; }
        public string IdentificationNumber { set; get; }
        public string FuelType { set; get; }
        public string UseCode { set; get; }
        public string TransferType { set; get; }
        /// <summary>
        /// Dates such as this one are strings; an unset date is an empty string rather than a
        /// sentinel date value, so code reading it must test for empty before any parsing.
        /// </summary>
        public string AcquiredDate { set; get; }
        public string BodyCode { set; get; }
        public string YearMake { set; get; }
        public string MakeCode { set; get; }
        public string MakeCodeDescription { set; get; }
        public string MinorColorCode { set; get; }
        public string MajorColorCode { set; get; }
        public string FirstRegistrationDate { set; get; }
        public string ActivityCountyCode { set; get; }
        public string LowEmissionType { set; get; }
        public string OwnerUnitNumber { set; get; }
        public string InsuranceStatus { set; get; }
        public string InsuranceNumber { set; get; }
        public string InsuranceCompanyCode { set; get; }
        public string InsuranceCompanyName { set; get; }
        public string InsuranceType { set; get; }
        public string TitleNumber { set; get; }
        public string TitleType { set; get; }
        public string TitleCancelDate { set; get; }
        public string CancelReasonCode { set; get; }
        public string DealerLicenseNumber { set; get; }
        public string TitleStatusDate { set; get; }
        public string IssueDate { set; get; }
        public string CurrentTitleState { set; get; }
        public string FastTitleFlag { set; get; }
        public string PreviousTitleIssueDate { set; get; }
        public string PreviousTitleState { set; get; }
        public string TitlePendingFlag { set; get; }
        public string DuplicateTitleFlag { set; get; }
        public string TopFlag { set; get; }
        public string TitleStatusCode { set; get; }
        public string SalvageType { set; get; }
        public string EfsStatus { set; get; }
        public string ElectronicTitleStatus { set; get; }
        public string TowType { set; get; }
        public string TowDate { set; get; }
        /// <summary>
        /// Mileage is held as text apart from its status, unit and date; nothing here ties the four
        /// together, so they must be set as a group.
        /// </summary>
        public string OdometerMileage { set; get; }
        public string OdometerStatusType { set; get; }
        public string OdometerUnitOfMeasurement { set; get; }
        public string OdometerDate { set; get; }
        public string NetWeight { set; get; }
        public string GrossVehicleWeight { set; get; }
        public string NumberOfSeats { set; get; }
        public string NumberOfAxles { set; get; }
        public string BrakeHorsePower { set; get; }
        public string CubicCentimeters { set; get; }
        public string SerialNumber { set; get; }
        /// <summary>
        /// Length and width are each held as two separate strings, feet and inches; nothing here
        /// combines or normalizes them, so any total must be computed by the reader.
        /// </summary>
        public string LengthFeet { set; get; }
        public string LengthInch { set; get; }
        public string WidthFeet { set; get; }
        public string WidthInch { set; get; }
        public string IrpVehicleType { set; get; }
        public string FactoryListPrice { set; get; }
        public string SalePrice { set; get; }
        /// <summary>
        /// The fields from here to VesselDraftInches describe vessels and sit on the same type as
        /// road vehicles; for a record with none of them set they simply stay empty strings.
        /// </summary>
        public string VesselCode { set; get; }
        public string VesselRegistrationNumber { set; get; }
        public string DocumentedVesselNumber { set; get; }
        public string OutOfStateRegNumber { set; get; }
        public string VesselRegistrationStatus { set; get; }
        public string WaterType { set; get; }
        public string VesselPropulsionType { set; get; }
        public string HullMaterialType { set; get; }
        public string VesselManufacturerCode { set; get; }
        public string ManufacturerSeqNumber { set; get; }
        public string VesselDraftFeet { set; get; }
        public string VesselDraftInches { set; get; }
        /// <summary>
        /// OwnerCount and LienCount are text set independently of the owners and liens arrays; no
        /// code here derives one from the other or keeps them equal to the array lengths.
        /// </summary>
        public string OwnerCount { set; get; }
        public string LienCount { set; get; }

        /// <summary>
        /// These arrays are left null by the constructor, so an object that was never filled has
        /// null here rather than an empty array; iterate only after a null check.
        /// </summary>
        public AlvaRen.Objects.CustomerObject [] owners { set; get; }
        public LienObject [] liens { set; get; }
        public AlvaRen.Objects.StopObject [] stops { set; get; }
        public BrandObject [] brands { set; get; }

        /// <summary>
        /// Every string property listed above gets a matching assignment here; a property added
        /// later without one would start as null instead of empty.
        /// </summary>
        public VehicleObject():base()
        {
            VehicleNumber = "";
            VehicleType = "";
            IdentificationNumber = "";
            FuelType = "";
            UseCode = "";
            TransferType = "";
            AcquiredDate = "";
            BodyCode = "";
            YearMake = "";
            MakeCode = "";
            MakeCodeDescription = "";
            MinorColorCode = "";
            MajorColorCode = "";
            FirstRegistrationDate = "";
            ActivityCountyCode = "";
            LowEmissionType = "";
            OwnerUnitNumber = "";
            InsuranceStatus = "";
            InsuranceNumber = "";
            InsuranceCompanyCode = "";
            InsuranceCompanyName = "";
            InsuranceType = "";
            TitleNumber = "";
            TitleType = "";
            TitleCancelDate = "";
            CancelReasonCode = "";
            DealerLicenseNumber = "";
            TitleStatusDate = "";
            IssueDate = "";
            CurrentTitleState = "";
            FastTitleFlag = "";
            PreviousTitleIssueDate = "";
            PreviousTitleState = "";
            TitlePendingFlag = "";
            DuplicateTitleFlag = "";
            TopFlag = "";
            TitleStatusCode = "";
            SalvageType = "";
            EfsStatus = "";
            ElectronicTitleStatus = "";
            TowType = "";
            TowDate = "";
            OdometerMileage = "";
            OdometerStatusType = "";
            OdometerUnitOfMeasurement = "";
            OdometerDate = "";
            NetWeight = "";
            GrossVehicleWeight = "";
            NumberOfSeats = "";
            NumberOfAxles = "";
            BrakeHorsePower = "";
            CubicCentimeters = "";
            SerialNumber = "";
            LengthFeet = "";
            LengthInch = "";
            WidthFeet = "";
            WidthInch = "";
            IrpVehicleType = "";
            FactoryListPrice = "";
            SalePrice = "";
            VesselCode = "";
            VesselRegistrationNumber = "";
            DocumentedVesselNumber = "";
            OutOfStateRegNumber = "";
            VesselRegistrationStatus = "";
            WaterType = "";
            VesselPropulsionType = "";
            HullMaterialType = "";
            VesselManufacturerCode = "";
            ManufacturerSeqNumber = "";
            VesselDraftFeet = "";
            VesselDraftInches = "";
            // The counts start empty rather than "0", so an unset count can be told apart from a
            // recorded zero.
            OwnerCount = "";
            LienCount = "";
        }
    }
}
