#pragma warning disable 1591

namespace LorviLio.CylaNixLookup {
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18046")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://CylaNixLookup.org/")]
    public class lienHolder {
        
        private int numberField;
        
        private string firstNameField;
        
        private string lastNameField;
        
        private string address1Field;
        
        private string address2Field;
        
        private string cityField;
        
        private string stateField;
        
        private string zipField;
        
        /// <remarks/>
        public int Number {
            get {
                return this.numberField;
            }
            set {
                this.numberField = value;
            }
        }
        
        /// <remarks/>
        public string firstName {
            get {
                return this.firstNameField;
            }
            set {
                this.firstNameField = value;
            }
        }
        
        /// <remarks/>
        public string lastName {
            get {
                return this.lastNameField;
            }
            set {
                this.lastNameField = value;
            }
        }
        
        /// <remarks/>
        public string address1 {
            get {
                return this.address1Field;
            }
            set {
                this.address1Field = value;
            }
        }
        
        /// <remarks/>
        public string address2 {
            get {
                return this.address2Field;
            }
            set {
                this.address2Field = value;
            }
        }
        
        /// <remarks/>
        public string city {
            get {
                return this.cityField;
            }
            set {
                this.cityField = value;
            }
        }
        
        /// <remarks/>
        public string state {
            get {
                return this.stateField;
            }
            set {
                this.stateField = value;
            }
        }
        
        /// <remarks/>
        public string zip {
            get {
                return this.zipField;
            }
            set {
                this.zipField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18046")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://CylaNixLookup.org/")]
    public class owner {
        
        private int numberField;
        
        private string firstNameField;
        
        private string lastNameField;
        
        private string address1Field;
        
        private string address2Field;
        
        private string cityField;
        
        private string stateField;
        
        private string zipField;
        
        /// <remarks/>
        public int Number {
            get {
                return this.numberField;
            }
            set {
                this.numberField = value;
            }
        }
        
        /// <remarks/>
        public string firstName {
            get {
                return this.firstNameField;
            }
            set {
                this.firstNameField = value;
            }
        }
        
        /// <remarks/>
        public string lastName {
            get {
                return this.lastNameField;
            }
            set {
                this.lastNameField = value;
            }
        }
        
        /// <remarks/>
        public string address1 {
            get {
                return this.address1Field;
            }
            set {
                this.address1Field = value;
            }
        }
        
        /// <remarks/>
        public string address2 {
            get {
                return this.address2Field;
            }
            set {
                this.address2Field = value;
            }
        }
        
        /// <remarks/>
        public string city {
            get {
                return this.cityField;
            }
            set {
                this.cityField = value;
            }
        }
        
        /// <remarks/>
        public string state {
            get {
                return this.stateField;
            }
            set {
                this.stateField = value;
            }
        }
        
        /// <remarks/>
        public string zip {
            get {
                return this.zipField;
            }
            set {
                this.zipField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18046")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://CylaNixLookup.org/")]
    public class CertifiedLetter {
        
        private string companyNameField;
        
        private string companyAddress1Field;
        
        private string companyAddress2Field;
        
        private string companyCityField;
        
        private string companyStateField;
        
        private string companyZipField;
        
        private string vinField;
        
        private string yearField;
        
        private string makeField;
        
        private string modelField;
        
        private System.DateTime pickupDateField;
        
        private System.DateTime mailDateField;
        
        private string towedFromField;
        
        private string auctionLocationField;
        
        private System.DateTime auctionDateField;
        
        private System.DateTime auctionTimeField;
        
        private double towChargeField;
        
        private double storageFeeField;
        
        private double storagePerDayField;
        
        private double adminFeeField;
        
        private double recoveryFeeField;
        
        private string confirmationNumberField;
        
        private owner[] ownersField;
        
        private lienHolder[] lienHoldersField;
        
        /// <remarks/>
        public string companyName {
            get {
                return this.companyNameField;
            }
            set {
                this.companyNameField = value;
            }
        }
        
        /// <remarks/>
        public string companyAddress1 {
            get {
                return this.companyAddress1Field;
            }
            set {
                this.companyAddress1Field = value;
            }
        }
        
        /// <remarks/>
        public string companyAddress2 {
            get {
                return this.companyAddress2Field;
            }
            set {
                this.companyAddress2Field = value;
            }
        }
        
        /// <remarks/>
        public string companyCity {
            get {
                return this.companyCityField;
            }
            set {
                this.companyCityField = value;
            }
        }
        
        /// <remarks/>
        public string companyState {
            get {
                return this.companyStateField;
            }
            set {
                this.companyStateField = value;
            }
        }
        
        /// <remarks/>
        public string companyZip {
            get {
                return this.companyZipField;
            }
            set {
                this.companyZipField = value;
            }
        }
        
        /// <remarks/>
        public string vin {
            get {
                return this.vinField;
            }
            set {
                this.vinField = value;
            }
        }
        
        /// <remarks/>
        public string year {
            get {
                return this.yearField;
            }
            set {
                this.yearField = value;
            }
        }
        
        /// <remarks/>
        public string make {
            get {
                return this.makeField;
            }
            set {
                this.makeField = value;
            }
        }
        
        /// <remarks/>
        public string model {
            get {
                return this.modelField;
            }
            set {
                this.modelField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime pickupDate {
            get {
                return this.pickupDateField;
            }
            set {
                this.pickupDateField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime mailDate {
            get {
                return this.mailDateField;
            }
            set {
                this.mailDateField = value;
            }
        }
        
        /// <remarks/>
        public string TowedFrom {
            get {
                return this.towedFromField;
            }
            set {
                this.towedFromField = value;
            }
        }
        
        /// <remarks/>
        public string AuctionLocation {
            get {
                return this.auctionLocationField;
            }
            set {
                this.auctionLocationField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime AuctionDate {
            get {
                return this.auctionDateField;
            }
            set {
                this.auctionDateField = value;
            }
        }
        
        /// <remarks/>
        public System.DateTime AuctionTime {
            get {
                return this.auctionTimeField;
            }
            set {
                this.auctionTimeField = value;
            }
        }
        
        /// <remarks/>
        public double TowCharge {
            get {
                return this.towChargeField;
            }
            set {
                this.towChargeField = value;
            }
        }
        
        /// <remarks/>
        public double StorageFee {
            get {
                return this.storageFeeField;
            }
            set {
                this.storageFeeField = value;
            }
        }
        
        /// <remarks/>
        public double StoragePerDay {
            get {
                return this.storagePerDayField;
            }
            set {
                this.storagePerDayField = value;
            }
        }
        
        /// <remarks/>
        public double AdminFee {
            get {
                return this.adminFeeField;
            }
            set {
                this.adminFeeField = value;
            }
        }
        
        /// <remarks/>
        public double RecoveryFee {
            get {
                return this.recoveryFeeField;
            }
            set {
                this.recoveryFeeField = value;
            }
        }
        
        /// <remarks/>
        public string confirmationNumber {
            get {
                return this.confirmationNumberField;
            }
            set {
                this.confirmationNumberField = value;
            }
        }
        
        /// <remarks/>
        public owner[] owners {
            get {
                return this.ownersField;
            }
            set {
                this.ownersField = value;
            }
        }
        
        /// <remarks/>
        public lienHolder[] lienHolders {
            get {
                return this.lienHoldersField;
            }
            set {
                this.lienHoldersField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18046")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://CylaNixLookup.org/")]
    public class RegistrationOwnerObject {
        
        private string customerNumberField;
        
        private string registrationNumberField;
        
        private string jointOwnershipNumberField;
        
        private CustomerObject[] registrationCustomersField;
        
        /// <remarks/>
        public string CustomerNumber {
            get {
                return this.customerNumberField;
            }
            set {
                this.customerNumberField = value;
            }
        }
        
        /// <remarks/>
        public string RegistrationNumber {
            get {
                return this.registrationNumberField;
            }
            set {
                this.registrationNumberField = value;
            }
        }
        
        /// <remarks/>
        public string JointOwnershipNumber {
            get {
                return this.jointOwnershipNumberField;
            }
            set {
                this.jointOwnershipNumberField = value;
            }
        }
        
        /// <remarks/>
        public CustomerObject[] RegistrationCustomers {
            get {
                return this.registrationCustomersField;
            }
            set {
                this.registrationCustomersField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18046")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://CylaNixLookup.org/")]
    public class CustomerObject {
        
        private string customerNumberField;
        
        private string vehicleNumberField;
        
        private string jointOwnershipNumberField;
        
        private string jointOwnershipTypeCodeField;
        
        private string customerTypeField;
        
        private string feidNumberField;
        
        private string feidSuffixField;
        
        private string companyNameField;
        
        private string driverLicenseNumberField;
        
        private string lastNameField;
        
        private string middleNameField;
        
        private string firstNameField;
        
        private string nameSuffixField;
        
        private string residenceCountyField;
        
        private string residenceStatusField;
        
        private string sexCodeField;
        
        private string raceField;
        
        private string heightField;
        
        private string dateOfBirthField;
        
        private string towingCompanyFlagField;
        
        private string eltStatusField;
        
        private string dealerLicenseNumberField;
        
        private string mailSuppressionFlagField;
        
        private string addressNonDisclosureFlagField;
        
        private string lawEnforcementFlagField;
        
        private string handicapEligibleFlagField;
        
        private string sexualPredatorFlagField;
        
        private string mailingAddressNumberField;
        
        private string mailingStreetAddressField;
        
        private string mailingApartmentNumberField;
        
        private string mailingCityField;
        
        private string mailingStateCodeField;
        
        private string mailingCountryCodeField;
        
        private string mailingZipCodeField;
        
        private string mailingZipPlusField;
        
        private string mailingForeignPostalCodeField;
        
        private string residentialAddressNumberField;
        
        private string residentialStreetAddressField;
        
        private string residentialApartmentNumberField;
        
        private string residentialCityField;
        
        private string residentialStateCodeField;
        
        private string residentialCountryCodeField;
        
        private string residentialZipCodeField;
        
        private string residentialZipPlusField;
        
        private string residentialForeignPostalCodeField;
        
        private StopObject[] stopsField;
        
        /// <remarks/>
        public string CustomerNumber {
            get {
                return this.customerNumberField;
            }
            set {
                this.customerNumberField = value;
            }
        }
        
        /// <remarks/>
        public string VehicleNumber {
            get {
                return this.vehicleNumberField;
            }
            set {
                this.vehicleNumberField = value;
            }
        }
        
        /// <remarks/>
        public string JointOwnershipNumber {
            get {
                return this.jointOwnershipNumberField;
            }
            set {
                this.jointOwnershipNumberField = value;
            }
        }
        
        /// <remarks/>
        public string JointOwnershipTypeCode {
            get {
                return this.jointOwnershipTypeCodeField;
            }
            set {
                this.jointOwnershipTypeCodeField = value;
            }
        }
        
        /// <remarks/>
        public string CustomerType {
            get {
                return this.customerTypeField;
            }
            set {
                this.customerTypeField = value;
            }
        }
        
        /// <remarks/>
        public string FeidNumber {
            get {
                return this.feidNumberField;
            }
            set {
                this.feidNumberField = value;
            }
        }
        
        /// <remarks/>
        public string FeidSuffix {
            get {
                return this.feidSuffixField;
            }
            set {
                this.feidSuffixField = value;
            }
        }
        
        /// <remarks/>
        public string CompanyName {
            get {
                return this.companyNameField;
            }
            set {
                this.companyNameField = value;
            }
        }
        
        /// <remarks/>
        public string DriverLicenseNumber {
            get {
                return this.driverLicenseNumberField;
            }
            set {
                this.driverLicenseNumberField = value;
            }
        }
        
        /// <remarks/>
        public string LastName {
            get {
                return this.lastNameField;
            }
            set {
                this.lastNameField = value;
            }
        }
        
        /// <remarks/>
        public string MiddleName {
            get {
                return this.middleNameField;
            }
            set {
                this.middleNameField = value;
            }
        }
        
        /// <remarks/>
        public string FirstName {
            get {
                return this.firstNameField;
            }
            set {
                this.firstNameField = value;
            }
        }
        
        /// <remarks/>
        public string NameSuffix {
            get {
                return this.nameSuffixField;
            }
            set {
                this.nameSuffixField = value;
            }
        }
        
        /// <remarks/>
        public string ResidenceCounty {
            get {
                return this.residenceCountyField;
            }
            set {
                this.residenceCountyField = value;
            }
        }
        
        /// <remarks/>
        public string ResidenceStatus {
            get {
                return this.residenceStatusField;
            }
            set {
                this.residenceStatusField = value;
            }
        }
        
        /// <remarks/>
        public string SexCode {
            get {
                return this.sexCodeField;
            }
            set {
                this.sexCodeField = value;
            }
        }
        
        /// <remarks/>
        public string Race {
            get {
                return this.raceField;
            }
            set {
                this.raceField = value;
            }
        }
        
        /// <remarks/>
        public string Height {
            get {
                return this.heightField;
            }
            set {
                this.heightField = value;
            }
        }
        
        /// <remarks/>
        public string DateOfBirth {
            get {
                return this.dateOfBirthField;
            }
            set {
                this.dateOfBirthField = value;
            }
        }
        
        /// <remarks/>
        public string TowingCompanyFlag {
            get {
                return this.towingCompanyFlagField;
            }
            set {
                this.towingCompanyFlagField = value;
            }
        }
        
        /// <remarks/>
        public string EltStatus {
            get {
                return this.eltStatusField;
            }
            set {
                this.eltStatusField = value;
            }
        }
        
        /// <remarks/>
        public string DealerLicenseNumber {
            get {
                return this.dealerLicenseNumberField;
            }
            set {
                this.dealerLicenseNumberField = value;
            }
        }
        
        /// <remarks/>
        public string MailSuppressionFlag {
            get {
                return this.mailSuppressionFlagField;
            }
            set {
                this.mailSuppressionFlagField = value;
            }
        }
        
        /// <remarks/>
        public string AddressNonDisclosureFlag {
            get {
                return this.addressNonDisclosureFlagField;
            }
            set {
                this.addressNonDisclosureFlagField = value;
            }
        }
        
        /// <remarks/>
        public string LawEnforcementFlag {
            get {
                return this.lawEnforcementFlagField;
            }
            set {
                this.lawEnforcementFlagField = value;
            }
        }
        
        /// <remarks/>
        public string HandicapEligibleFlag {
            get {
                return this.handicapEligibleFlagField;
            }
            set {
                this.handicapEligibleFlagField = value;
            }
        }
        
        /// <remarks/>
        public string SexualPredatorFlag {
            get {
                return this.sexualPredatorFlagField;
            }
            set {
                this.sexualPredatorFlagField = value;
            }
        }
        
        /// <remarks/>
        public string MailingAddressNumber {
            get {
                return this.mailingAddressNumberField;
            }
            set {
                this.mailingAddressNumberField = value;
            }
        }
        
        /// <remarks/>
        public string MailingStreetAddress {
            get {
                return this.mailingStreetAddressField;
            }
            set {
                this.mailingStreetAddressField = value;
            }
        }
        
        /// <remarks/>
        public string MailingApartmentNumber {
            get {
                return this.mailingApartmentNumberField;
            }
            set {
                this.mailingApartmentNumberField = value;
            }
        }
        
        /// <remarks/>
        public string MailingCity {
            get {
                return this.mailingCityField;
            }
            set {
                this.mailingCityField = value;
            }
        }
        
        /// <remarks/>
        public string MailingStateCode {
            get {
                return this.mailingStateCodeField;
            }
            set {
                this.mailingStateCodeField = value;
            }
        }
        
        /// <remarks/>
        public string MailingCountryCode {
            get {
                return this.mailingCountryCodeField;
            }
            set {
                this.mailingCountryCodeField = value;
            }
        }
        
        /// <remarks/>
        public string MailingZipCode {
            get {
                return this.mailingZipCodeField;
            }
            set {
                this.mailingZipCodeField = value;
            }
        }
        
        /// <remarks/>
        public string MailingZipPlus {
            get {
                return this.mailingZipPlusField;
            }
            set {
                this.mailingZipPlusField = value;
            }
        }
        
        /// <remarks/>
        public string MailingForeignPostalCode {
            get {
                return this.mailingForeignPostalCodeField;
            }
            set {
                this.mailingForeignPostalCodeField = value;
            }
        }
        
        /// <remarks/>
        public string ResidentialAddressNumber {
            get {
                return this.residentialAddressNumberField;
            }
            set {
                this.residentialAddressNumberField = value;
            }
        }
        
        /// <remarks/>
        public string ResidentialStreetAddress {
            get {
                return this.residentialStreetAddressField;
            }
            set {
                this.residentialStreetAddressField = value;
            }
        }
        
        /// <remarks/>
        public string ResidentialApartmentNumber {
            get {
                return this.residentialApartmentNumberField;
            }
            set {
                this.residentialApartmentNumberField = value;
            }
        }
        
        /// <remarks/>
        public string ResidentialCity {
            get {
                return this.residentialCityField;
            }
            set {
                this.residentialCityField = value;
            }
        }
        
        /// <remarks/>
        public string ResidentialStateCode {
            get {
                return this.residentialStateCodeField;
            }
            set {
                this.residentialStateCodeField = value;
            }
        }
        
        /// <remarks/>
        public string ResidentialCountryCode {
            get {
                return this.residentialCountryCodeField;
            }
            set {
                this.residentialCountryCodeField = value;
            }
        }
        
        /// <remarks/>
        public string ResidentialZipCode {
            get {
                return this.residentialZipCodeField;
            }
            set {
                this.residentialZipCodeField = value;
            }
        }
        
        /// <remarks/>
        public string ResidentialZipPlus {
            get {
                return this.residentialZipPlusField;
            }
            set {
                this.residentialZipPlusField = value;
            }
        }
        
        /// <remarks/>
        public string ResidentialForeignPostalCode {
            get {
                return this.residentialForeignPostalCodeField;
            }
            set {
                this.residentialForeignPostalCodeField = value;
            }
        }
        
        /// <remarks/>
        public StopObject[] stops {
            get {
                return this.stopsField;
            }
            set {
                this.stopsField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18046")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://CylaNixLookup.org/")]
    public class StopObject {
        
        private string stopIssueTypeField;
        
        private string stopIssueTypeDescriptionField;
        
        private string stopIssueDateField;
        
        private string stopClearDateField;
        
        private string vehicleNumberField;
        
        private string identificationNumberField;
        
        private string customerNumberField;
        
        private string licensePlateNumberField;
        
        /// <remarks/>
        public string StopIssueType {
            get {
                return this.stopIssueTypeField;
            }
            set {
                this.stopIssueTypeField = value;
            }
        }
        
        /// <remarks/>
        public string StopIssueTypeDescription {
            get {
                return this.stopIssueTypeDescriptionField;
            }
            set {
                this.stopIssueTypeDescriptionField = value;
            }
        }
        
        /// <remarks/>
        public string StopIssueDate {
            get {
                return this.stopIssueDateField;
            }
            set {
                this.stopIssueDateField = value;
            }
        }
        
        /// <remarks/>
        public string StopClearDate {
            get {
                return this.stopClearDateField;
            }
            set {
                this.stopClearDateField = value;
            }
        }
        
        /// <remarks/>
        public string VehicleNumber {
            get {
                return this.vehicleNumberField;
            }
            set {
                this.vehicleNumberField = value;
            }
        }
        
        /// <remarks/>
        public string IdentificationNumber {
            get {
                return this.identificationNumberField;
            }
            set {
                this.identificationNumberField = value;
            }
        }
        
        /// <remarks/>
        public string CustomerNumber {
            get {
                return this.customerNumberField;
            }
            set {
                this.customerNumberField = value;
            }
        }
        
        /// <remarks/>
        public string LicensePlateNumber {
            get {
                return this.licensePlateNumberField;
            }
            set {
                this.licensePlateNumberField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18046")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://CylaNixLookup.org/")]
    public class RegistrationObject {
        
        private string registrationNumberField;
        
        private string registrationTypeField;
        
        private string vehicleNumberField;
        
        private string registrationStatusCodeField;
        
        private string registrationUseField;
        
        private string vehicleClassCodeField;
        
        private string effectiveDateField;
        
        private string expirationDateField;
        
        private string fleetNumberField;
        
        private string cancellationDateField;
        
        private string cancelReasonCodeField;
        
        private string initialFeePaidCodeField;
        
        private string biennialRegistrationFlagField;
        
        private string legislativeIndicatorFlagField;
        
        private string usDotNumberField;
        
        private string registrationOnlyReasonCodeField;
        
        private string temporaryLpIssueReasonCodeField;
        
        private string registrationOnlyFlagField;
        
        private string ownerUnitNumberField;
        
        private string cityCodeField;
        
        private string countyCodeField;
        
        private string rentalParkFlagField;
        
        private string licensePlateTypeField;
        
        private string licensePlateCodeField;
        
        private string licensePlateNumberField;
        
        private string trueLicensePlateNumberField;
        
        private string licensePlateStatusCodeField;
        
        private string plateReplacementReasonCodeField;
        
        private string plateIssueDateField;
        
        private string plateExpirationDateField;
        
        private string arfCreditField;
        
        private string decalNumberField;
        
        private string decalYearField;
        
        private string decalTypeField;
        
        private string decalReplacementReasonCodeField;
        
        private string decalIssueDateField;
        
        private string hovDecalNumberField;
        
        private string hovDecalYearField;
        
        private string hovExpirationDateField;
        
        private string hovDecalReplacementReasonCodeField;
        
        private string dealerLicenseNumberField;
        
        private string ownerCountField;
        
        private string stopCountField;
        
        private RegistrationOwnerObject[] registrationOwnersField;
        
        private StopObject[] stopsField;
        
        /// <remarks/>
        public string RegistrationNumber {
            get {
                return this.registrationNumberField;
            }
            set {
                this.registrationNumberField = value;
            }
        }
        
        /// <remarks/>
        public string RegistrationType {
            get {
                return this.registrationTypeField;
            }
            set {
                this.registrationTypeField = value;
            }
        }
        
        /// <remarks/>
        public string VehicleNumber {
            get {
                return this.vehicleNumberField;
            }
            set {
                this.vehicleNumberField = value;
            }
        }
        
        /// <remarks/>
        public string RegistrationStatusCode {
            get {
                return this.registrationStatusCodeField;
            }
            set {
                this.registrationStatusCodeField = value;
            }
        }
        
        /// <remarks/>
        public string RegistrationUse {
            get {
                return this.registrationUseField;
            }
            set {
                this.registrationUseField = value;
            }
        }
        
        /// <remarks/>
        public string VehicleClassCode {
            get {
                return this.vehicleClassCodeField;
            }
            set {
                this.vehicleClassCodeField = value;
            }
        }
        
        /// <remarks/>
        public string EffectiveDate {
            get {
                return this.effectiveDateField;
            }
            set {
                this.effectiveDateField = value;
            }
        }
        
        /// <remarks/>
        public string ExpirationDate {
            get {
                return this.expirationDateField;
            }
            set {
                this.expirationDateField = value;
            }
        }
        
        /// <remarks/>
        public string FleetNumber {
            get {
                return this.fleetNumberField;
            }
            set {
                this.fleetNumberField = value;
            }
        }
        
        /// <remarks/>
        public string CancellationDate {
            get {
                return this.cancellationDateField;
            }
            set {
                this.cancellationDateField = value;
            }
        }
        
        /// <remarks/>
        public string CancelReasonCode {
            get {
                return this.cancelReasonCodeField;
            }
            set {
                this.cancelReasonCodeField = value;
            }
        }
        
        /// <remarks/>
        public string InitialFeePaidCode {
            get {
                return this.initialFeePaidCodeField;
            }
            set {
                this.initialFeePaidCodeField = value;
            }
        }
        
        /// <remarks/>
        public string BiennialRegistrationFlag {
            get {
                return this.biennialRegistrationFlagField;
            }
            set {
                this.biennialRegistrationFlagField = value;
            }
        }
        
        /// <remarks/>
        public string LegislativeIndicatorFlag {
            get {
                return this.legislativeIndicatorFlagField;
            }
            set {
                this.legislativeIndicatorFlagField = value;
            }
        }
        
        /// <remarks/>
        public string UsDotNumber {
            get {
                return this.usDotNumberField;
            }
            set {
                this.usDotNumberField = value;
            }
        }
        
        /// <remarks/>
        public string RegistrationOnlyReasonCode {
            get {
                return this.registrationOnlyReasonCodeField;
            }
            set {
                this.registrationOnlyReasonCodeField = value;
            }
        }
        
        /// <remarks/>
        public string TemporaryLpIssueReasonCode {
            get {
                return this.temporaryLpIssueReasonCodeField;
            }
            set {
                this.temporaryLpIssueReasonCodeField = value;
            }
        }
        
        /// <remarks/>
        public string RegistrationOnlyFlag {
            get {
                return this.registrationOnlyFlagField;
            }
            set {
                this.registrationOnlyFlagField = value;
            }
        }
        
        /// <remarks/>
        public string OwnerUnitNumber {
            get {
                return this.ownerUnitNumberField;
            }
            set {
                this.ownerUnitNumberField = value;
            }
        }
        
        /// <remarks/>
        public string CityCode {
            get {
                return this.cityCodeField;
            }
            set {
                this.cityCodeField = value;
            }
        }
        
        /// <remarks/>
        public string CountyCode {
            get {
                return this.countyCodeField;
            }
            set {
                this.countyCodeField = value;
            }
        }
        
        /// <remarks/>
        public string RentalParkFlag {
            get {
                return this.rentalParkFlagField;
            }
            set {
                this.rentalParkFlagField = value;
            }
        }
        
        /// <remarks/>
        public string LicensePlateType {
            get {
                return this.licensePlateTypeField;
            }
            set {
                this.licensePlateTypeField = value;
            }
        }
        
        /// <remarks/>
        public string LicensePlateCode {
            get {
                return this.licensePlateCodeField;
            }
            set {
                this.licensePlateCodeField = value;
            }
        }
        
        /// <remarks/>
        public string LicensePlateNumber {
            get {
                return this.licensePlateNumberField;
            }
            set {
                this.licensePlateNumberField = value;
            }
        }
        
        /// <remarks/>
        public string TrueLicensePlateNumber {
            get {
                return this.trueLicensePlateNumberField;
            }
            set {
                this.trueLicensePlateNumberField = value;
            }
        }
        
        /// <remarks/>
        public string LicensePlateStatusCode {
            get {
                return this.licensePlateStatusCodeField;
            }
            set {
                this.licensePlateStatusCodeField = value;
            }
        }
        
        /// <remarks/>
        public string PlateReplacementReasonCode {
            get {
                return this.plateReplacementReasonCodeField;
            }
            set {
                this.plateReplacementReasonCodeField = value;
            }
        }
        
        /// <remarks/>
        public string PlateIssueDate {
            get {
                return this.plateIssueDateField;
            }
            set {
                this.plateIssueDateField = value;
            }
        }
        
        /// <remarks/>
        public string PlateExpirationDate {
            get {
                return this.plateExpirationDateField;
            }
            set {
                this.plateExpirationDateField = value;
            }
        }
        
        /// <remarks/>
        public string ArfCredit {
            get {
                return this.arfCreditField;
            }
            set {
                this.arfCreditField = value;
            }
        }
        
        /// <remarks/>
        public string DecalNumber {
            get {
                return this.decalNumberField;
            }
            set {
                this.decalNumberField = value;
            }
        }
        
        /// <remarks/>
        public string DecalYear {
            get {
                return this.decalYearField;
            }
            set {
                this.decalYearField = value;
            }
        }
        
        /// <remarks/>
        public string DecalType {
            get {
                return this.decalTypeField;
            }
            set {
                this.decalTypeField = value;
            }
        }
        
        /// <remarks/>
        public string DecalReplacementReasonCode {
            get {
                return this.decalReplacementReasonCodeField;
            }
            set {
                this.decalReplacementReasonCodeField = value;
            }
        }
        
        /// <remarks/>
        public string DecalIssueDate {
            get {
                return this.decalIssueDateField;
            }
            set {
                this.decalIssueDateField = value;
            }
        }
        
        /// <remarks/>
        public string HovDecalNumber {
            get {
                return this.hovDecalNumberField;
            }
            set {
                this.hovDecalNumberField = value;
            }
        }
        
        /// <remarks/>
        public string HovDecalYear {
            get {
                return this.hovDecalYearField;
            }
            set {
                this.hovDecalYearField = value;
            }
        }
        
        /// <remarks/>
        public string HovExpirationDate {
            get {
                return this.hovExpirationDateField;
            }
            set {
                this.hovExpirationDateField = value;
            }
        }
        
        /// <remarks/>
        public string HovDecalReplacementReasonCode {
            get {
                return this.hovDecalReplacementReasonCodeField;
            }
            set {
                this.hovDecalReplacementReasonCodeField = value;
            }
        }
        
        /// <remarks/>
        public string DealerLicenseNumber {
            get {
                return this.dealerLicenseNumberField;
            }
            set {
                this.dealerLicenseNumberField = value;
            }
        }
        
        /// <remarks/>
        public string OwnerCount {
            get {
                return this.ownerCountField;
            }
            set {
                this.ownerCountField = value;
            }
        }
        
        /// <remarks/>
        public string StopCount {
            get {
                return this.stopCountField;
            }
            set {
                this.stopCountField = value;
            }
        }
        
        /// <remarks/>
        public RegistrationOwnerObject[] registrationOwners {
            get {
                return this.registrationOwnersField;
            }
            set {
                this.registrationOwnersField = value;
            }
        }
        
        /// <remarks/>
        public StopObject[] stops {
            get {
                return this.stopsField;
            }
            set {
                this.stopsField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18046")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://CylaNixLookup.org/")]
    public class BrandObject {
        
        private string vehicleBrandCodeField;
        
        private string brandDateField;
        
        private string jurisdictionCodeField;
        
        /// <remarks/>
        public string VehicleBrandCode {
            get {
                return this.vehicleBrandCodeField;
            }
            set {
                this.vehicleBrandCodeField = value;
            }
        }
        
        /// <remarks/>
        public string BrandDate {
            get {
                return this.brandDateField;
            }
            set {
                this.brandDateField = value;
            }
        }
        
        /// <remarks/>
        public string JurisdictionCode {
            get {
                return this.jurisdictionCodeField;
            }
            set {
                this.jurisdictionCodeField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18046")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://CylaNixLookup.org/")]
    public class LienObject {
        
        private string lienNumberField;
        
        private string lienStatusCodeField;
        
        private string electronicLienFlagField;
        
        private string lienDateField;
        
        private string lienSatisfactionDateField;
        
        private CustomerObject lienCustomerField;
        
        /// <remarks/>
        public string LienNumber {
            get {
                return this.lienNumberField;
            }
            set {
                this.lienNumberField = value;
            }
        }
        
        /// <remarks/>
        public string LienStatusCode {
            get {
                return this.lienStatusCodeField;
            }
            set {
                this.lienStatusCodeField = value;
            }
        }
        
        /// <remarks/>
        public string ElectronicLienFlag {
            get {
                return this.electronicLienFlagField;
            }
            set {
                this.electronicLienFlagField = value;
            }
        }
        
        /// <remarks/>
        public string LienDate {
            get {
                return this.lienDateField;
            }
            set {
                this.lienDateField = value;
            }
        }
        
        /// <remarks/>
        public string LienSatisfactionDate {
            get {
                return this.lienSatisfactionDateField;
            }
            set {
                this.lienSatisfactionDateField = value;
            }
        }
        
        /// <remarks/>
        public CustomerObject LienCustomer {
            get {
                return this.lienCustomerField;
            }
            set {
                this.lienCustomerField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18046")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Results))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PartialVehicleObject))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(VehicleObject))]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://CylaNixLookup.org/")]
    public abstract class BaseObject {
        
        private string statusField;
        
        private string transactionIDField;
        
        private double transactionAmountField;
        
        private int recordCountField;
        
        private string errorCodeField;
        
        private string errorTextField;
        
        private string rawDataField;
        
        /// <remarks/>
        public string status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        public string transactionID {
            get {
                return this.transactionIDField;
            }
            set {
                this.transactionIDField = value;
            }
        }
        
        /// <remarks/>
        public double transactionAmount {
            get {
                return this.transactionAmountField;
            }
            set {
                this.transactionAmountField = value;
            }
        }
        
        /// <remarks/>
        public int recordCount {
            get {
                return this.recordCountField;
            }
            set {
                this.recordCountField = value;
            }
        }
        
        /// <remarks/>
        public string errorCode {
            get {
                return this.errorCodeField;
            }
            set {
                this.errorCodeField = value;
            }
        }
        
        /// <remarks/>
        public string errorText {
            get {
                return this.errorTextField;
            }
            set {
                this.errorTextField = value;
            }
        }
        
        /// <remarks/>
        public string rawData {
            get {
                return this.rawDataField;
            }
            set {
                this.rawDataField = value;
            }
        }
    }
}

#pragma warning restore 1591
