namespace LorviLio.CylaNixLookup {
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System;
    using System.Web.Services.Protocols;
    using System.ComponentModel;
    using System.Web.Services;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18046")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://CylaNixLookup.org/")]
    public class VehicleObject : BaseObject {
        
        private string vehicleNumberField;
        
        private string vehicleTypeField;
        
        private string identificationNumberField;
        
        private string fuelTypeField;
        
        private string useCodeField;
        
        private string transferTypeField;
        
        private string acquiredDateField;
        
        private string bodyCodeField;
        
        private string yearMakeField;
        
        private string makeCodeField;
        
        private string makeCodeDescriptionField;
        
        private string minorColorCodeField;
        
        private string majorColorCodeField;
        
        private string firstRegistrationDateField;
        
        private string activityCountyCodeField;
        
        private string lowEmissionTypeField;
        
        private string ownerUnitNumberField;
        
        private string insuranceStatusField;
        
        private string insuranceNumberField;
        
        private string insuranceCompanyCodeField;
        
        private string insuranceCompanyNameField;
        
        private string insuranceTypeField;
        
        private string titleNumberField;
        
        private string titleTypeField;
        
        private string titleCancelDateField;
        
        private string cancelReasonCodeField;
        
        private string dealerLicenseNumberField;
        
        private string titleStatusDateField;
        
        private string issueDateField;
        
        private string currentTitleStateField;
        
        private string fastTitleFlagField;
        
        private string previousTitleIssueDateField;
        
        private string previousTitleStateField;
        
        private string titlePendingFlagField;
        
        private string duplicateTitleFlagField;
        
        private string topFlagField;
        
        private string titleStatusCodeField;
        
        private string salvageTypeField;
        
        private string efsStatusField;
        
        private string electronicTitleStatusField;
        
        private string towTypeField;
        
        private string towDateField;
        
        private string odometerMileageField;
        
        private string odometerStatusTypeField;
        
        private string odometerUnitOfMeasurementField;
        
        private string odometerDateField;
        
        private string netWeightField;
        
        private string grossVehicleWeightField;
        
        private string numberOfSeatsField;
        
        private string numberOfAxlesField;
        
        private string brakeHorsePowerField;
        
        private string cubicCentimetersField;
        
        private string serialNumberField;
        
        private string lengthFeetField;
        
        private string lengthInchField;
        
        private string widthFeetField;
        
        private string widthInchField;
        
        private string irpVehicleTypeField;
        
        private string factoryListPriceField;
        
        private string salePriceField;
        
        private string vesselCodeField;
        
        private string vesselRegistrationNumberField;
        
        private string documentedVesselNumberField;
        
        private string outOfStateRegNumberField;
        
        private string vesselRegistrationStatusField;
        
        private string waterTypeField;
        
        private string vesselPropulsionTypeField;
        
        private string hullMaterialTypeField;
        
        private string vesselManufacturerCodeField;
        
        private string manufacturerSeqNumberField;
        
        private string vesselDraftFeetField;
        
        private string vesselDraftInchesField;
        
        private string ownerCountField;
        
        private string lienCountField;
        
        private CustomerObject[] ownersField;
        
        private LienObject[] liensField;
        
        private StopObject[] stopsField;
        
        private BrandObject[] brandsField;
        
        public string VehicleNumber {
            get {
                return this.vehicleNumberField;
            }
            set {
                this.vehicleNumberField = value;
            }
        }
        
        public string VehicleType {
            get {
                return this.vehicleTypeField;
            }
            set {
                this.vehicleTypeField = value;
            }
        }
        
        public string IdentificationNumber {
            get {
                return this.identificationNumberField;
            }
            set {
                this.identificationNumberField = value;
            }
        }
        
        public string FuelType {
            get {
                return this.fuelTypeField;
            }
            set {
                this.fuelTypeField = value;
            }
        }
        
        public string UseCode {
            get {
                return this.useCodeField;
            }
            set {
                this.useCodeField = value;
            }
        }
        
        public string TransferType {
            get {
                return this.transferTypeField;
            }
            set {
                this.transferTypeField = value;
            }
        }
        
        public string AcquiredDate {
            get {
                return this.acquiredDateField;
            }
            set {
                this.acquiredDateField = value;
            }
        }
        
        public string BodyCode {
            get {
                return this.bodyCodeField;
            }
            set {
                this.bodyCodeField = value;
            }
        }
        
        public string YearMake {
            get {
                return this.yearMakeField;
            }
            set {
                this.yearMakeField = value;
            }
        }
        
        public string MakeCode {
            get {
                return this.makeCodeField;
            }
            set {
                this.makeCodeField = value;
            }
        }
        
        public string MakeCodeDescription {
            get {
                return this.makeCodeDescriptionField;
            }
            set {
                this.makeCodeDescriptionField = value;
            }
        }
        
        public string MinorColorCode {
            get {
                return this.minorColorCodeField;
            }
            set {
                this.minorColorCodeField = value;
            }
        }
        
        public string MajorColorCode {
            get {
                return this.majorColorCodeField;
            }
            set {
                this.majorColorCodeField = value;
            }
        }
        
        public string FirstRegistrationDate {
            get {
                return this.firstRegistrationDateField;
            }
            set {
                this.firstRegistrationDateField = value;
            }
        }
        
        public string ActivityCountyCode {
            get {
                return this.activityCountyCodeField;
            }
            set {
                this.activityCountyCodeField = value;
            }
        }
        
        public string LowEmissionType {
            get {
                return this.lowEmissionTypeField;
            }
            set {
                this.lowEmissionTypeField = value;
            }
        }
        
        public string OwnerUnitNumber {
            get {
                return this.ownerUnitNumberField;
            }
            set {
                this.ownerUnitNumberField = value;
            }
        }
        
        public string InsuranceStatus {
            get {
                return this.insuranceStatusField;
            }
            set {
                this.insuranceStatusField = value;
            }
        }
        
        public string InsuranceNumber {
            get {
                return this.insuranceNumberField;
            }
            set {
                this.insuranceNumberField = value;
            }
        }
        
        public string InsuranceCompanyCode {
            get {
                return this.insuranceCompanyCodeField;
            }
            set {
                this.insuranceCompanyCodeField = value;
            }
        }
        
        public string InsuranceCompanyName {
            get {
                return this.insuranceCompanyNameField;
            }
            set {
                this.insuranceCompanyNameField = value;
            }
        }
        
        public string InsuranceType {
            get {
                return this.insuranceTypeField;
            }
            set {
                this.insuranceTypeField = value;
            }
        }
        
        public string TitleNumber {
            get {
                return this.titleNumberField;
            }
            set {
                this.titleNumberField = value;
            }
        }
        
        public string TitleType {
            get {
                return this.titleTypeField;
            }
            set {
                this.titleTypeField = value;
            }
        }
        
        public string TitleCancelDate {
            get {
                return this.titleCancelDateField;
            }
            set {
                this.titleCancelDateField = value;
            }
        }
        
        public string CancelReasonCode {
            get {
                return this.cancelReasonCodeField;
            }
            set {
                this.cancelReasonCodeField = value;
            }
        }
        
        public string DealerLicenseNumber {
            get {
                return this.dealerLicenseNumberField;
            }
            set {
                this.dealerLicenseNumberField = value;
            }
        }
        
        public string TitleStatusDate {
            get {
                return this.titleStatusDateField;
            }
            set {
                this.titleStatusDateField = value;
            }
        }
        
        public string IssueDate {
            get {
                return this.issueDateField;
            }
            set {
                this.issueDateField = value;
            }
        }
        
        public string CurrentTitleState {
            get {
                return this.currentTitleStateField;
            }
            set {
                this.currentTitleStateField = value;
            }
        }
        
        public string FastTitleFlag {
            get {
                return this.fastTitleFlagField;
            }
            set {
                this.fastTitleFlagField = value;
            }
        }
        
        public string PreviousTitleIssueDate {
            get {
                return this.previousTitleIssueDateField;
            }
            set {
                this.previousTitleIssueDateField = value;
            }
        }
        
        public string PreviousTitleState {
            get {
                return this.previousTitleStateField;
            }
            set {
                this.previousTitleStateField = value;
            }
        }
        
        public string TitlePendingFlag {
            get {
                return this.titlePendingFlagField;
            }
            set {
                this.titlePendingFlagField = value;
            }
        }
        
        public string DuplicateTitleFlag {
            get {
                return this.duplicateTitleFlagField;
            }
            set {
                this.duplicateTitleFlagField = value;
            }
        }
        
        public string TopFlag {
            get {
                return this.topFlagField;
            }
            set {
                this.topFlagField = value;
            }
        }
        
        public string TitleStatusCode {
            get {
                return this.titleStatusCodeField;
            }
            set {
                this.titleStatusCodeField = value;
            }
        }
        
        public string SalvageType {
            get {
                return this.salvageTypeField;
            }
            set {
                this.salvageTypeField = value;
            }
        }
        
        public string EfsStatus {
            get {
                return this.efsStatusField;
            }
            set {
                this.efsStatusField = value;
            }
        }
        
        public string ElectronicTitleStatus {
            get {
                return this.electronicTitleStatusField;
            }
            set {
                this.electronicTitleStatusField = value;
            }
        }
        
        public string TowType {
            get {
                return this.towTypeField;
            }
            set {
                this.towTypeField = value;
            }
        }
        
        public string TowDate {
            get {
                return this.towDateField;
            }
            set {
                this.towDateField = value;
            }
        }
        
        public string OdometerMileage {
            get {
                return this.odometerMileageField;
            }
            set {
                this.odometerMileageField = value;
            }
        }
        
        public string OdometerStatusType {
            get {
                return this.odometerStatusTypeField;
            }
            set {
                this.odometerStatusTypeField = value;
            }
        }
        
        public string OdometerUnitOfMeasurement {
            get {
                return this.odometerUnitOfMeasurementField;
            }
            set {
                this.odometerUnitOfMeasurementField = value;
            }
        }
        
        public string OdometerDate {
            get {
                return this.odometerDateField;
            }
            set {
                this.odometerDateField = value;
            }
        }
        
        public string NetWeight {
            get {
                return this.netWeightField;
            }
            set {
                this.netWeightField = value;
            }
        }
        
        public string GrossVehicleWeight {
            get {
                return this.grossVehicleWeightField;
            }
            set {
                this.grossVehicleWeightField = value;
            }
        }
        
        public string NumberOfSeats {
            get {
                return this.numberOfSeatsField;
            }
            set {
                this.numberOfSeatsField = value;
            }
        }
        
        public string NumberOfAxles {
            get {
                return this.numberOfAxlesField;
            }
            set {
                this.numberOfAxlesField = value;
            }
        }
        
        public string BrakeHorsePower {
            get {
                return this.brakeHorsePowerField;
            }
            set {
                this.brakeHorsePowerField = value;
            }
        }
        
        public string CubicCentimeters {
            get {
                return this.cubicCentimetersField;
            }
            set {
                this.cubicCentimetersField = value;
            }
        }
        
        public string SerialNumber {
            get {
                return this.serialNumberField;
            }
            set {
                this.serialNumberField = value;
            }
        }
        
        public string LengthFeet {
            get {
                return this.lengthFeetField;
            }
            set {
                this.lengthFeetField = value;
            }
        }
        
        public string LengthInch {
            get {
                return this.lengthInchField;
            }
            set {
                this.lengthInchField = value;
            }
        }
        
        public string WidthFeet {
            get {
                return this.widthFeetField;
            }
            set {
                this.widthFeetField = value;
            }
        }
        
        public string WidthInch {
            get {
                return this.widthInchField;
            }
            set {
                this.widthInchField = value;
            }
        }
        
        public string IrpVehicleType {
            get {
                return this.irpVehicleTypeField;
            }
            set {
                this.irpVehicleTypeField = value;
            }
        }
        
        public string FactoryListPrice {
            get {
                return this.factoryListPriceField;
            }
            set {
                this.factoryListPriceField = value;
            }
        }
        
        public string SalePrice {
            get {
                return this.salePriceField;
            }
            set {
                this.salePriceField = value;
            }
        }
        
        public string VesselCode {
            get {
                return this.vesselCodeField;
            }
            set {
                this.vesselCodeField = value;
            }
        }
        
        public string VesselRegistrationNumber {
            get {
                return this.vesselRegistrationNumberField;
            }
            set {
                this.vesselRegistrationNumberField = value;
            }
        }
        
        public string DocumentedVesselNumber {
            get {
                return this.documentedVesselNumberField;
            }
            set {
                this.documentedVesselNumberField = value;
            }
        }
        
        public string OutOfStateRegNumber {
            get {
                return this.outOfStateRegNumberField;
            }
            set {
                this.outOfStateRegNumberField = value;
            }
        }
        
        public string VesselRegistrationStatus {
            get {
                return this.vesselRegistrationStatusField;
            }
            set {
                this.vesselRegistrationStatusField = value;
            }
        }
        
        public string WaterType {
            get {
                return this.waterTypeField;
            }
            set {
                this.waterTypeField = value;
            }
        }
        
        public string VesselPropulsionType {
            get {
                return this.vesselPropulsionTypeField;
            }
            set {
                this.vesselPropulsionTypeField = value;
            }
        }
        
        public string HullMaterialType {
            get {
                return this.hullMaterialTypeField;
            }
            set {
                this.hullMaterialTypeField = value;
            }
        }
        
        public string VesselManufacturerCode {
            get {
                return this.vesselManufacturerCodeField;
            }
            set {
                this.vesselManufacturerCodeField = value;
            }
        }
        
        public string ManufacturerSeqNumber {
            get {
                return this.manufacturerSeqNumberField;
            }
            set {
                this.manufacturerSeqNumberField = value;
            }
        }
        
        public string VesselDraftFeet {
            get {
                return this.vesselDraftFeetField;
            }
            set {
                this.vesselDraftFeetField = value;
            }
        }
        
        public string VesselDraftInches {
            get {
                return this.vesselDraftInchesField;
            }
            set {
                this.vesselDraftInchesField = value;
            }
        }
        
        public string OwnerCount {
            get {
                return this.ownerCountField;
            }
            set {
                this.ownerCountField = value;
            }
        }
        
        public string LienCount {
            get {
                return this.lienCountField;
            }
            set {
                this.lienCountField = value;
            }
        }
        
        public CustomerObject[] owners {
            get {
                return this.ownersField;
            }
            set {
                this.ownersField = value;
            }
        }
        
        public LienObject[] liens {
            get {
                return this.liensField;
            }
            set {
                this.liensField = value;
            }
        }
        
        public StopObject[] stops {
            get {
                return this.stopsField;
            }
            set {
                this.stopsField = value;
            }
        }
        
        public BrandObject[] brands {
            get {
                return this.brandsField;
            }
            set {
                this.brandsField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18046")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://CylaNixLookup.org/")]
    public class PartialVehicleObject : BaseObject {
        
        private string identificationNumberField;
        
        private string bodyCodeField;
        
        private string yearMakeField;
        
        private string makeCodeField;
        
        private string makeCodeDescriptionField;
        
        private string titleNumberField;
        
        private string licensePlateNumberField;
        
        public string IdentificationNumber {
            get {
                return this.identificationNumberField;
            }
            set {
                this.identificationNumberField = value;
            }
        }
        
        public string BodyCode {
            get {
                return this.bodyCodeField;
            }
            set {
                this.bodyCodeField = value;
            }
        }
        
        public string YearMake {
            get {
                return this.yearMakeField;
            }
            set {
                this.yearMakeField = value;
            }
        }
        
        public string MakeCode {
            get {
                return this.makeCodeField;
            }
            set {
                this.makeCodeField = value;
            }
        }
        
        public string MakeCodeDescription {
            get {
                return this.makeCodeDescriptionField;
            }
            set {
                this.makeCodeDescriptionField = value;
            }
        }
        
        public string TitleNumber {
            get {
                return this.titleNumberField;
            }
            set {
                this.titleNumberField = value;
            }
        }
        
        public string LicensePlateNumber {
            get {
                return this.licensePlateNumberField;
            }
            set {
                this.licensePlateNumberField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18046")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://CylaNixLookup.org/")]
    public class Results : BaseObject {
        
        private PartialVehicleObject[] partialVehicleField;
        
        private VehicleObject vehicleField;
        
        private RegistrationObject registrationField;
        
        public PartialVehicleObject[] partialVehicle {
            get {
                return this.partialVehicleField;
            }
            set {
                this.partialVehicleField = value;
            }
        }
        
        public VehicleObject vehicle {
            get {
                return this.vehicleField;
            }
            set {
                this.vehicleField = value;
            }
        }
        
        public RegistrationObject registration {
            get {
                return this.registrationField;
            }
            set {
                this.registrationField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929")]
    public delegate void CheckLoginCompletedEventHandler(object sender, CheckLoginCompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929")]
    public delegate void GetRemainingInquiriesCompletedEventHandler(object sender, GetRemainingInquiriesCompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.17929")]
    public delegate void GetRemainingLetterRequestsCompletedEventHandler(object sender, GetRemainingLetterRequestsCompletedEventArgs e);
}
