/*
 * Turns a vehicle lookup reply, already loaded into a DataSet, into a Results object, and holds
 * the endpoint and credentials that derived lookup classes use. CreateDataObject reads the header
 * tables first. When RecordCount is 1 it builds one full vehicle with its owners, liens, stops,
 * brands and registration; for any other count it builds a list of partial vehicle records.
 * Customer and stop data are not joined by keys: three running counters walk the Customer rows,
 * the CustomerStopsN tables and the StopN tables in one fixed order (vehicle owners, lien holders,
 * vehicle stops, registration customers), so the reply must list them in that order. Field reads
 * go through ConvertToString, ConvertToNumber and getRowCount, which turn a missing table, row or
 * column into an empty string or zero. Setting demoMode swaps the endpoint and credentials between
 * two sets of settings and replaces any URL set earlier through url.
 */
using System;
using System.Linq;
using System.Data;
using System.IO;
using AlvaRen.Vehicle;
using AlvaRen.Objects;

namespace AlvaRen.Lookups.Vehicle
{
    /// <summary>
    /// Declared abstract, so it cannot be instantiated directly; a derived class provides the
    /// instance that uses these settings and CreateDataObject. The field initializers load the
    /// non-demo URL and credentials, so a new instance starts out as if demoMode were false.
    /// </summary>
    public abstract class VehicleBaseClass
    {
        /// <summary>
        /// Backing store for url, starting from the normal (non-demo) settings value.
        /// </summary>
        string m_url = AlvaRen.Properties.Settings.Default.vehicleURL;

        /// <summary>
        /// Gives derived classes the request endpoint. The getter returns whatever was stored last,
        /// whether it came from this setter, the field initializer or demoMode.
        /// </summary>
        protected string url
        {
            get { return m_url; }
            set
            {
                // Anything that is not a well-formed absolute URI throws a plain Exception and
                // leaves m_url unchanged; a relative path such as 'lookup/vehicle' fails. A null
                // value throws NullReferenceException from the ToString call before this check
                // runs.
                if (!Uri.IsWellFormedUriString(value.ToString(), UriKind.Absolute))
                {
                    throw new Exception("Invalid URL Specified");
                }

                // Makes sure the stored URL has a query part that parameters can be added to. A
                // value without '?' gets one appended, and a value that already holds '?' anywhere
                // is stored as given, so a URL ending '/lookup' becomes '/lookup?' while one
                // ending '/lookup?a=1' is kept as it is.
                if (value.ToString().Contains("?"))
                {
                    m_url = value.ToString();
                }
                else
                {
                    m_url = value.ToString() + "?";
                }
            }
        }

        /// <summary>
        /// Credentials start from the non-demo settings and are replaced together with the URL
        /// whenever demoMode is assigned. They are protected, so derived classes can read or change
        /// them.
        /// </summary>
        protected string userName = AlvaRen.Properties.Settings.Default.userName;
        protected string password = AlvaRen.Properties.Settings.Default.password;

        /// <summary>
        /// Records the last value given to demoMode; the actual swap of URL and credentials happens
        /// in the setter.
        /// </summary>
        bool m_DemoMode = false;

        /// <summary>
        /// Switches between the demo and the normal settings for URL, user name and password. Any
        /// assignment, even of the current value, reloads all three from settings, so a URL set
        /// earlier through url is lost. Assign demoMode first and url afterwards when a custom
        /// endpoint is needed in either mode.
        /// </summary>
        public bool demoMode
        {
            set
            {
                m_DemoMode = value;
                if (value)
                {
                    // Writes m_url directly rather than through url, so the settings value is used
                    // exactly as stored, with no absolute-URI check and no '?' appended.
                    m_url = AlvaRen.Properties.Settings.Default.demoVehicleURL;
                    userName = AlvaRen.Properties.Settings.Default.demoUserName;
                    password = AlvaRen.Properties.Settings.Default.demoPassword;
                }
                else
                {
                    m_url = AlvaRen.Properties.Settings.Default.vehicleURL;
                    userName = AlvaRen.Properties.Settings.Default.userName;
                    password = AlvaRen.Properties.Settings.Default.password;
                }
            }
            // Returns the flag as last assigned; false until demoMode is first set.
            get { return m_DemoMode; }
        }

        /// <summary>
        /// Generates the results object from a parsed dataset
        /// </summary>
        /// <param name="ds"></param>
        /// <returns></returns>
        public Results CreateDataObject(DataSet ds)
        {

            try
            {
                // RecordCount picks the branch below. A missing RecordCount reads as 0 through
                // ConvertToNumber, which sends the reply to the partial-record branch with an
                // empty array. Convert.ToInt32 rounds the double to a whole number, so '1' and
                // '1.0' both give 1.
                int recordCounts = Convert.ToInt32(ConvertToNumber(ds, "VehicleRecordResponse", 0, "RecordCount"));
                // Index of the next Customer row to read. Customer rows carry no link to owners or
                // liens here; they are used in order: one per vehicle owner, then one per lien,
                // then the rest split among registration owners.
                int customerid = 0;
                // Number N of the next CustomerStopsN table. It advances by one for each customer
                // read (owner, lien holder or registration customer), exactly as customerid does,
                // so the two stay equal and CustomerStops0 belongs to the first Customer row read.
                int stopid = 0;
                // Number N of the next StopN table. Unlike stopid it moves once per stop, not per
                // customer, and it keeps running across owners, lien holders, vehicle stops and
                // registration customers. Example: if CustomerStops0 has 2 rows and CustomerStops1
                // has 1, the first owner reads Stop0 and Stop1, the second reads Stop2, and the
                // next stop read starts at Stop3.
                int stopCounter = 0;

                Results results = new Results();

                // Serialises the whole DataSet to XML before any field is read, so rawData is
                // filled in both branches and still holds the reply when the parsed fields come
                // out empty.
                StringWriter strWriter = new StringWriter();
                ds.WriteXml(strWriter);
                results.rawData = strWriter.ToString();

                // Header values come from row 0 of their tables; absent ones come back as empty
                // strings or 0 and parsing goes on.
                results.status = ConvertToString(ds, "VehicleRecordResponse", 0, "Status");
                // Reads RecordCount a second time with the same conversion, so it matches
                // recordCounts.
                results.recordCount = Convert.ToInt32(ConvertToNumber(ds, "VehicleRecordResponse", 0, "RecordCount"));
                results.transactionID = ConvertToString(ds, "Transaction", 0, "TransactionId");
                // Kept as the double from ConvertToNumber; a missing or non-numeric amount gives
                // 0.
                results.transactionAmount = ConvertToNumber(ds, "Transaction", 0, "TransactionAmount");
                // Error fields are copied whether or not the reply reports an error; with no Error
                // table both are empty strings.
                results.errorCode = ConvertToString(ds, "Error", 0, "ErrorCode");
                results.errorText = ConvertToString(ds, "Error", 0, "ErrorText");

                // Exactly one record gives the full vehicle and registration with their related
                // people; any other count, zero included, gives the short partial records. This
                // method sets results.vehicle and results.registration in the first case and
                // results.partialVehicle in the second, never both.
                if (recordCounts == 1)
                {


                    // regObj is filled after the vehicle blocks. Its own fields come from the
                    // Registration table, but its owners' customers continue from the counters
                    // that the owner, lien and stop blocks leave behind.
                    VehicleObject vehicleObj = new VehicleObject();
                    RegistrationObject regObj = new AlvaRen.Vehicle.RegistrationObject();



                    // Vehicle fields all come from row 0 of the Vehicle table and stay strings,
                    // dates and numbers included; a missing column gives an empty string for that
                    // field alone.
                    vehicleObj.VehicleNumber = ConvertToString(ds, "Vehicle", 0, "VehicleNumber");
                    vehicleObj.VehicleType = ConvertToString(ds, "Vehicle", 0, "VehicleType");
                    vehicleObj.IdentificationNumber = ConvertToString(ds, "Vehicle", 0, "IdentificationNumber");
                    vehicleObj.FuelType = ConvertToString(ds, "Vehicle", 0, "FuelType");
                    vehicleObj.UseCode = ConvertToString(ds, "Vehicle", 0, "UseCode");
                    vehicleObj.TransferType = ConvertToString(ds, "Vehicle", 0, "TransferType");
                    vehicleObj.AcquiredDate = ConvertToString(ds, "Vehicle", 0, "AcquiredDate");
                    vehicleObj.BodyCode = ConvertToString(ds, "Vehicle", 0, "BodyCode");
                    vehicleObj.YearMake = ConvertToString(ds, "Vehicle", 0, "YearMake");
                    vehicleObj.MakeCode = ConvertToString(ds, "Vehicle", 0, "MakeCode");
                    vehicleObj.MakeCodeDescription = ConvertToString(ds, "Vehicle", 0, "MakeCodeDescription");
                    vehicleObj.MinorColorCode = ConvertToString(ds, "Vehicle", 0, "MinorColorCode");
                    vehicleObj.MajorColorCode = ConvertToString(ds, "Vehicle", 0, "MajorColorCode");
                    vehicleObj.FirstRegistrationDate = ConvertToString(ds, "Vehicle", 0, "FirstRegistrationDate");
                    vehicleObj.ActivityCountyCode = ConvertToString(ds, "Vehicle", 0, "ActivityCountyCode");
                    vehicleObj.LowEmissionType = ConvertToString(ds, "Vehicle", 0, "LowEmissionType");
                    vehicleObj.OwnerUnitNumber = ConvertToString(ds, "Vehicle", 0, "OwnerUnitNumber");
                    vehicleObj.InsuranceStatus = ConvertToString(ds, "Vehicle", 0, "InsuranceStatus");
                    vehicleObj.InsuranceNumber = ConvertToString(ds, "Vehicle", 0, "InsuranceNumber");
                    vehicleObj.InsuranceCompanyCode = ConvertToString(ds, "Vehicle", 0, "InsuranceCompanyCode");
                    vehicleObj.InsuranceCompanyName = ConvertToString(ds, "Vehicle", 0, "InsuranceCompanyName");
                    vehicleObj.InsuranceType = ConvertToString(ds, "Vehicle", 0, "InsuranceType");
                    vehicleObj.TitleNumber = ConvertToString(ds, "Vehicle", 0, "TitleNumber");
                    vehicleObj.TitleType = ConvertToString(ds, "Vehicle", 0, "TitleType");
                    vehicleObj.TitleCancelDate = ConvertToString(ds, "Vehicle", 0, "TitleCancelDate");
                    vehicleObj.CancelReasonCode = ConvertToString(ds, "Vehicle", 0, "CancelReasonCode");
                    vehicleObj.DealerLicenseNumber = ConvertToString(ds, "Vehicle", 0, "DealerLicenseNumber");
                    vehicleObj.TitleStatusDate = ConvertToString(ds, "Vehicle", 0, "TitleStatusDate");
                    vehicleObj.IssueDate = ConvertToString(ds, "Vehicle", 0, "IssueDate");
                    vehicleObj.CurrentTitleState = ConvertToString(ds, "Vehicle", 0, "CurrentTitleState");
                    vehicleObj.FastTitleFlag = ConvertToString(ds, "Vehicle", 0, "FastTitleFlag");
                    vehicleObj.PreviousTitleIssueDate = ConvertToString(ds, "Vehicle", 0, "PreviousTitleIssueDate");
                    vehicleObj.PreviousTitleState = ConvertToString(ds, "Vehicle", 0, "PreviousTitleState");
                    vehicleObj.TitlePendingFlag = ConvertToString(ds, "Vehicle", 0, "TitlePendingFlag");
                    vehicleObj.DuplicateTitleFlag = ConvertToString(ds, "Vehicle", 0, "DuplicateTitleFlag");
                    vehicleObj.TopFlag = ConvertToString(ds, "Vehicle", 0, "TopFlag");
                    vehicleObj.TitleStatusCode = ConvertToString(ds, "Vehicle", 0, "TitleStatusCode");
                    vehicleObj.SalvageType = ConvertToString(ds, "Vehicle", 0, "SalvageType");
                    vehicleObj.EfsStatus = ConvertToString(ds, "Vehicle", 0, "EfsStatus");
                    vehicleObj.ElectronicTitleStatus = ConvertToString(ds, "Vehicle", 0, "ElectronicTitleStatus");
                    vehicleObj.TowType = ConvertToString(ds, "Vehicle", 0, "TowType");
                    vehicleObj.TowDate = ConvertToString(ds, "Vehicle", 0, "TowDate");
                    vehicleObj.OdometerMileage = ConvertToString(ds, "Vehicle", 0, "OdometerMileage");
                    vehicleObj.OdometerStatusType = ConvertToString(ds, "Vehicle", 0, "OdometerStatusType");
                    vehicleObj.OdometerUnitOfMeasurement = ConvertToString(ds, "Vehicle", 0, "OdometerUnitOfMeasurement");
                    vehicleObj.OdometerDate = ConvertToString(ds, "Vehicle", 0, "OdometerDate");
                    vehicleObj.NetWeight = ConvertToString(ds, "Vehicle", 0, "NetWeight");
                    vehicleObj.GrossVehicleWeight = ConvertToString(ds, "Vehicle", 0, "GrossVehicleWeight");
                    vehicleObj.NumberOfSeats = ConvertToString(ds, "Vehicle", 0, "NumberOfSeats");
                    vehicleObj.NumberOfAxles = ConvertToString(ds, "Vehicle", 0, "NumberOfAxles");
                    vehicleObj.BrakeHorsePower = ConvertToString(ds, "Vehicle", 0, "BrakeHorsePower");
                    vehicleObj.CubicCentimeters = ConvertToString(ds, "Vehicle", 0, "CubicCentimeters");
                    vehicleObj.SerialNumber = ConvertToString(ds, "Vehicle", 0, "SerialNumber");
                    vehicleObj.LengthFeet = ConvertToString(ds, "Vehicle", 0, "LengthFeet");
                    vehicleObj.LengthInch = ConvertToString(ds, "Vehicle", 0, "LengthInch");
                    vehicleObj.WidthFeet = ConvertToString(ds, "Vehicle", 0, "WidthFeet");
                    vehicleObj.WidthInch = ConvertToString(ds, "Vehicle", 0, "WidthInch");
                    vehicleObj.IrpVehicleType = ConvertToString(ds, "Vehicle", 0, "IrpVehicleType");
                    vehicleObj.FactoryListPrice = ConvertToString(ds, "Vehicle", 0, "FactoryListPrice");
                    vehicleObj.SalePrice = ConvertToString(ds, "Vehicle", 0, "SalePrice");
                    vehicleObj.VesselCode = ConvertToString(ds, "Vehicle", 0, "VesselCode");
                    vehicleObj.VesselRegistrationNumber = ConvertToString(ds, "Vehicle", 0, "VesselRegistrationNumber");
                    vehicleObj.DocumentedVesselNumber = ConvertToString(ds, "Vehicle", 0, "DocumentedVesselNumber");
                    vehicleObj.OutOfStateRegNumber = ConvertToString(ds, "Vehicle", 0, "OutOfStateRegNumber");
                    vehicleObj.VesselRegistrationStatus = ConvertToString(ds, "Vehicle", 0, "VesselRegistrationStatus");
                    vehicleObj.WaterType = ConvertToString(ds, "Vehicle", 0, "WaterType");
                    vehicleObj.VesselPropulsionType = ConvertToString(ds, "Vehicle", 0, "VesselPropulsionType");
                    vehicleObj.HullMaterialType = ConvertToString(ds, "Vehicle", 0, "HullMaterialType");
                    vehicleObj.VesselManufacturerCode = ConvertToString(ds, "Vehicle", 0, "VesselManufacturerCode");
                    vehicleObj.ManufacturerSeqNumber = ConvertToString(ds, "Vehicle", 0, "ManufacturerSeqNumber");
                    vehicleObj.VesselDraftFeet = ConvertToString(ds, "Vehicle", 0, "VesselDraftFeet");
                    vehicleObj.VesselDraftInches = ConvertToString(ds, "Vehicle", 0, "VesselDraftInches");
                    // OwnerCount is stored as text on the vehicle and also sets the size of the
                    // owner array below. LienCount is only copied; the lien array is sized from
                    // the VehicleLien rows instead.
                    vehicleObj.OwnerCount = ConvertToString(ds, "Vehicle", 0, "OwnerCount");                    
                    vehicleObj.LienCount = ConvertToString(ds, "Vehicle", 0, "LienCount");

                    // Convert.ToInt32 on a string: an empty OwnerCount (missing column or DBNull)
                    // or non-numeric text throws FormatException, which leaves CreateDataObject
                    // through the rethrow at the end. A negative value makes the array allocation
                    // throw.
                    int ownerCount = Convert.ToInt32(vehicleObj.OwnerCount);
                    CustomerObject[] ownerArray = new CustomerObject[ownerCount];

                    // Each owner takes one VehicleOwner row, one Customer row and one
                    // CustomerStops table. customerid starts at 0 and rises once per pass, so in
                    // this loop it equals i, and the owners take Customer rows 0 to ownerCount-1.
                    for (int i = 0; i < ownerCount; i++)
                    {
                        ownerArray[i] = new CustomerObject();
                        // Link fields come from the VehicleOwner row with the same index as the
                        // owner. If that table has fewer rows than OwnerCount, the extra owners
                        // get empty strings here.
                        ownerArray[i].CustomerNumber = ConvertToString(ds, "VehicleOwner", i, "CustomerNumber");
                        ownerArray[i].VehicleNumber = ConvertToString(ds, "VehicleOwner", i, "VehicleNumber");
                        ownerArray[i].JointOwnershipNumber = ConvertToString(ds, "VehicleOwner", i, "JointOwnershipNumber");
                        ownerArray[i].JointOwnershipTypeCode = ConvertToString(ds, "VehicleOwner", i, "JointOwnershipTypeCode");


                        // Personal and address fields come from Customer row customerid, not from
                        // the VehicleOwner row.
                        ownerArray[i].CustomerType = ConvertToString(ds, "Customer", customerid, "CustomerType");
                        ownerArray[i].FeidNumber = ConvertToString(ds, "Customer", customerid, "FeidNumber");
                        ownerArray[i].FeidSuffix = ConvertToString(ds, "Customer", customerid, "FeidSuffix");
                        ownerArray[i].CompanyName = ConvertToString(ds, "Customer", customerid, "CompanyName");
                        ownerArray[i].DriverLicenseNumber = ConvertToString(ds, "Customer", customerid, "DriverLicenseNumber");
                        ownerArray[i].LastName = ConvertToString(ds, "Customer", customerid, "LastName");
                        ownerArray[i].MiddleName = ConvertToString(ds, "Customer", customerid, "MiddleName");
                        ownerArray[i].FirstName = ConvertToString(ds, "Customer", customerid, "FirstName");
                        ownerArray[i].NameSuffix = ConvertToString(ds, "Customer", customerid, "NameSuffix");
                        ownerArray[i].ResidenceCounty = ConvertToString(ds, "Customer", customerid, "ResidenceCounty");
                        ownerArray[i].ResidenceStatus = ConvertToString(ds, "Customer", customerid, "ResidenceStatus");
                        ownerArray[i].SexCode = ConvertToString(ds, "Customer", customerid, "SexCode");
                        ownerArray[i].Race = ConvertToString(ds, "Customer", customerid, "Race");
                        ownerArray[i].Height = ConvertToString(ds, "Customer", customerid, "Height");
                        ownerArray[i].DateOfBirth = ConvertToString(ds, "Customer", customerid, "DateOfBirth");
                        ownerArray[i].TowingCompanyFlag = ConvertToString(ds, "Customer", customerid, "TowingCompanyFlag");
                        ownerArray[i].EltStatus = ConvertToString(ds, "Customer", customerid, "EltStatus");
                        ownerArray[i].DealerLicenseNumber = ConvertToString(ds, "Customer", customerid, "DealerLicenseNumber");
                        ownerArray[i].MailSuppressionFlag = ConvertToString(ds, "Customer", customerid, "MailSuppressionFlag");
                        ownerArray[i].AddressNonDisclosureFlag = ConvertToString(ds, "Customer", customerid, "AddressNonDisclosureFlag");
                        ownerArray[i].LawEnforcementFlag = ConvertToString(ds, "Customer", customerid, "LawEnforcementFlag");
                        ownerArray[i].HandicapEligibleFlag = ConvertToString(ds, "Customer", customerid, "HandicapEligibleFlag");
                        ownerArray[i].SexualPredatorFlag = ConvertToString(ds, "Customer", customerid, "SexualPredatorFlag");

                        ownerArray[i].MailingAddressNumber = ConvertToString(ds, "Customer", customerid, "MailingAddressNumber");
                        ownerArray[i].MailingStreetAddress = ConvertToString(ds, "Customer", customerid, "MailingStreetAddress");
                        ownerArray[i].MailingApartmentNumber = ConvertToString(ds, "Customer", customerid, "MailingApartmentNumber");
                        ownerArray[i].MailingCity = ConvertToString(ds, "Customer", customerid, "MailingCity");
                        ownerArray[i].MailingStateCode = ConvertToString(ds, "Customer", customerid, "MailingStateCode");
                        ownerArray[i].MailingCountryCode = ConvertToString(ds, "Customer", customerid, "MailingCountryCode");
                        ownerArray[i].MailingZipCode = ConvertToString(ds, "Customer", customerid, "MailingZipCode");
                        ownerArray[i].MailingZipPlus = ConvertToString(ds, "Customer", customerid, "MailingZipPlus");
                        ownerArray[i].MailingForeignPostalCode = ConvertToString(ds, "Customer", customerid, "MailingForeignPostalCode");

                        ownerArray[i].ResidentialAddressNumber = ConvertToString(ds, "Customer", customerid, "ResidentialAddressNumber");
                        ownerArray[i].ResidentialStreetAddress = ConvertToString(ds, "Customer", customerid, "ResidentialStreetAddress");
                        ownerArray[i].ResidentialApartmentNumber = ConvertToString(ds, "Customer", customerid, "ResidentialApartmentNumber");
                        ownerArray[i].ResidentialCity = ConvertToString(ds, "Customer", customerid, "ResidentialCity");
                        ownerArray[i].ResidentialStateCode = ConvertToString(ds, "Customer", customerid, "ResidentialStateCode");
                        ownerArray[i].ResidentialCountryCode = ConvertToString(ds, "Customer", customerid, "ResidentialCountryCode");
                        ownerArray[i].ResidentialZipCode = ConvertToString(ds, "Customer", customerid, "ResidentialZipCode");
                        ownerArray[i].ResidentialZipPlus = ConvertToString(ds, "Customer", customerid, "ResidentialZipPlus");
                        ownerArray[i].ResidentialForeignPostalCode = ConvertToString(ds, "Customer", customerid, "ResidentialForeignPostalCode");

                        // Stops for this owner are counted from the rows of CustomerStops followed
                        // by stopid, such as CustomerStops0 for the first owner. A missing table
                        // gives 0 and an empty stops array.
                        int numberOfStops = getRowCount(ds, "CustomerStops" + stopid.ToString());
                        StopObject[] stopsArray = new StopObject[numberOfStops];

                        // The stop details are read from separate tables, one per stop, named Stop
                        // followed by stopCounter.
                        for (int x = 0; x < numberOfStops; x++)
                        {
                            stopsArray[x] = new StopObject();
                            // Row 0 is the only row read from each StopN table, so one table
                            // supplies one stop.
                            stopsArray[x].StopIssueType = ConvertToString(ds, "Stop" + stopCounter, 0, "StopIssueType");
                            stopsArray[x].StopIssueTypeDescription = ConvertToString(ds, "Stop" + stopCounter, 0, "StopIssueTypeDescription");
                            stopsArray[x].StopIssueDate = ConvertToString(ds, "Stop" + stopCounter, 0, "StopIssueDate");
                            stopsArray[x].StopClearDate = ConvertToString(ds, "Stop" + stopCounter, 0, "StopClearDate");
                            stopsArray[x].VehicleNumber = ConvertToString(ds, "Stop" + stopCounter, 0, "VehicleNumber");
                            stopsArray[x].IdentificationNumber = ConvertToString(ds, "Stop" + stopCounter, 0, "IdentificationNumber");
                            stopsArray[x].CustomerNumber = ConvertToString(ds, "Stop" + stopCounter, 0, "CustomerNumber");
                            stopsArray[x].LicensePlateNumber = ConvertToString(ds, "Stop" + stopCounter, 0, "LicensePlateNumber");
                            // Advanced once per stop and never reset, so the next owner's first
                            // stop, and later the lien holders' and the vehicle's stops, continue
                            // from here.
                            stopCounter++;
                        }
                        // stopid and customerid both move once per owner, keeping the
                        // CustomerStopsN number aligned with the Customer row just read.
                        stopid++;
                        ownerArray[i].stops = stopsArray;
                        customerid++;
                    }


                    // An OwnerCount of 0 leaves owners as an empty array rather than null.
                    vehicleObj.owners = ownerArray;

                    //End Owenr Block
                    //Begin Lien Block


                    int numberOfLiens = getRowCount(ds, "VehicleLien");

                    // Sized by the number of VehicleLien rows (0 when the table is absent), not by
                    // the LienCount field copied above.
                    LienObject[] lienArray = new LienObject[numberOfLiens];

                    // Each lien takes the next Customer row after the owners and the next
                    // CustomerStops and Stop tables. With 2 owners, the first lien holder is
                    // Customer row 2 and uses CustomerStops2.
                    for (int i = 0; i < numberOfLiens; i++)
                    {
                        lienArray[i] = new LienObject();
                        // Lien fields come from VehicleLien row i.
                        lienArray[i].LienNumber = ConvertToString(ds, "VehicleLien", i, "LienNumber");
                        lienArray[i].LienStatusCode = ConvertToString(ds, "VehicleLien", i, "LienStatusCode");
                        lienArray[i].ElectronicLienFlag = ConvertToString(ds, "VehicleLien", i, "ElectronicLienFlag");
                        lienArray[i].LienDate = ConvertToString(ds, "VehicleLien", i, "LienDate");
                        lienArray[i].LienSatisfactionDate = ConvertToString(ds, "VehicleLien", i, "LienSatisfactionDate");

                        // Each lien uses exactly one Customer row; the one-element array is filled
                        // by the inner loop and its element is then stored on the lien.
                        int number = 1;
                        CustomerObject[] lienCustomer = new CustomerObject[number];

                        for (int x = 0; x < number; x++)
                        {
                            lienCustomer[x] = new CustomerObject();

                            // customerid continues from where the owner loop stopped, so the reply
                            // must list lien-holder Customer rows right after the owners' rows.
                            lienCustomer[x].CustomerType = ConvertToString(ds, "Customer", customerid, "CustomerType");
                            lienCustomer[x].FeidNumber = ConvertToString(ds, "Customer", customerid, "FeidNumber");
                            lienCustomer[x].FeidSuffix = ConvertToString(ds, "Customer", customerid, "FeidSuffix");
                            lienCustomer[x].CompanyName = ConvertToString(ds, "Customer", customerid, "CompanyName");
                            lienCustomer[x].DriverLicenseNumber = ConvertToString(ds, "Customer", customerid, "DriverLicenseNumber");
                            lienCustomer[x].LastName = ConvertToString(ds, "Customer", customerid, "LastName");
                            lienCustomer[x].MiddleName = ConvertToString(ds, "Customer", customerid, "MiddleName");
                            lienCustomer[x].FirstName = ConvertToString(ds, "Customer", customerid, "FirstName");
                            lienCustomer[x].NameSuffix = ConvertToString(ds, "Customer", customerid, "NameSuffix");
                            lienCustomer[x].ResidenceCounty = ConvertToString(ds, "Customer", customerid, "ResidenceCounty");
                            lienCustomer[x].ResidenceStatus = ConvertToString(ds, "Customer", customerid, "ResidenceStatus");
                            lienCustomer[x].SexCode = ConvertToString(ds, "Customer", customerid, "SexCode");
                            lienCustomer[x].Race = ConvertToString(ds, "Customer", customerid, "Race");
                            lienCustomer[x].Height = ConvertToString(ds, "Customer", customerid, "Height");
                            lienCustomer[x].DateOfBirth = ConvertToString(ds, "Customer", customerid, "DateOfBirth");
                            lienCustomer[x].TowingCompanyFlag = ConvertToString(ds, "Customer", customerid, "TowingCompanyFlag");
                            lienCustomer[x].EltStatus = ConvertToString(ds, "Customer", customerid, "EltStatus");
                            lienCustomer[x].DealerLicenseNumber = ConvertToString(ds, "Customer", customerid, "DealerLicenseNumber");
                            lienCustomer[x].MailSuppressionFlag = ConvertToString(ds, "Customer", customerid, "MailSuppressionFlag");
                            lienCustomer[x].AddressNonDisclosureFlag = ConvertToString(ds, "Customer", customerid, "AddressNonDisclosureFlag");
                            lienCustomer[x].LawEnforcementFlag = ConvertToString(ds, "Customer", customerid, "LawEnforcementFlag");
                            lienCustomer[x].HandicapEligibleFlag = ConvertToString(ds, "Customer", customerid, "HandicapEligibleFlag");
                            lienCustomer[x].SexualPredatorFlag = ConvertToString(ds, "Customer", customerid, "SexualPredatorFlag");

                            lienCustomer[x].MailingAddressNumber = ConvertToString(ds, "Customer", customerid, "MailingAddressNumber");
                            lienCustomer[x].MailingStreetAddress = ConvertToString(ds, "Customer", customerid, "MailingStreetAddress");
                            lienCustomer[x].MailingApartmentNumber = ConvertToString(ds, "Customer", customerid, "MailingApartmentNumber");
                            lienCustomer[x].MailingCity = ConvertToString(ds, "Customer", customerid, "MailingCity");
                            lienCustomer[x].MailingStateCode = ConvertToString(ds, "Customer", customerid, "MailingStateCode");
                            lienCustomer[x].MailingCountryCode = ConvertToString(ds, "Customer", customerid, "MailingCountryCode");
                            lienCustomer[x].MailingZipCode = ConvertToString(ds, "Customer", customerid, "MailingZipCode");
                            lienCustomer[x].MailingZipPlus = ConvertToString(ds, "Customer", customerid, "MailingZipPlus");
                            lienCustomer[x].MailingForeignPostalCode = ConvertToString(ds, "Customer", customerid, "MailingForeignPostalCode");

                            lienCustomer[x].ResidentialAddressNumber = ConvertToString(ds, "Customer", customerid, "ResidentialAddressNumber");
                            lienCustomer[x].ResidentialStreetAddress = ConvertToString(ds, "Customer", customerid, "ResidentialStreetAddress");
                            lienCustomer[x].ResidentialApartmentNumber = ConvertToString(ds, "Customer", customerid, "ResidentialApartmentNumber");
                            lienCustomer[x].ResidentialCity = ConvertToString(ds, "Customer", customerid, "ResidentialCity");
                            lienCustomer[x].ResidentialStateCode = ConvertToString(ds, "Customer", customerid, "ResidentialStateCode");
                            lienCustomer[x].ResidentialCountryCode = ConvertToString(ds, "Customer", customerid, "ResidentialCountryCode");
                            lienCustomer[x].ResidentialZipCode = ConvertToString(ds, "Customer", customerid, "ResidentialZipCode");
                            lienCustomer[x].ResidentialZipPlus = ConvertToString(ds, "Customer", customerid, "ResidentialZipPlus");
                            lienCustomer[x].ResidentialForeignPostalCode = ConvertToString(ds, "Customer", customerid, "ResidentialForeignPostalCode");

                            // Same stop reading as for owners: the count comes from CustomerStops
                            // followed by stopid, and the details come from consecutive StopN
                            // tables continuing stopCounter.
                            int numberOfStops = getRowCount(ds, "CustomerStops" + stopid.ToString());

                            StopObject[] stopsArray = new StopObject[numberOfStops];

                            for (int z = 0; z < numberOfStops; z++)
                            {
                                stopsArray[z] = new StopObject();
                                stopsArray[z].StopIssueType = ConvertToString(ds, "Stop" + stopCounter, 0, "StopIssueType");
                                stopsArray[z].StopIssueTypeDescription = ConvertToString(ds, "Stop" + stopCounter, 0, "StopIssueTypeDescription");
                                stopsArray[z].StopIssueDate = ConvertToString(ds, "Stop" + stopCounter, 0, "StopIssueDate");
                                stopsArray[z].StopClearDate = ConvertToString(ds, "Stop" + stopCounter, 0, "StopClearDate");
                                stopsArray[z].VehicleNumber = ConvertToString(ds, "Stop" + stopCounter, 0, "VehicleNumber");
                                stopsArray[z].IdentificationNumber = ConvertToString(ds, "Stop" + stopCounter, 0, "IdentificationNumber");
                                stopsArray[z].CustomerNumber = ConvertToString(ds, "Stop" + stopCounter, 0, "CustomerNumber");
                                stopsArray[z].LicensePlateNumber = ConvertToString(ds, "Stop" + stopCounter, 0, "LicensePlateNumber");
                                stopCounter++;
                            }
                            lienCustomer[x].stops = stopsArray;
                            // Both counters move once per lien holder, keeping them in step for
                            // the registration customers that follow.
                            stopid++;
                            customerid++;
                        }

                        lienArray[i].LienCustomer = lienCustomer[0]; // This is being done because we reference the owner number primary key on the database
                        //most of unique ailien information will be contained in hte lien array, we will only want the lien owner

                    }//Lien arry.



                    // Zero VehicleLien rows leave liens as an empty array.
                    vehicleObj.liens = lienArray;


                    //End Lien Block
                    //Vehicle Stops Start

                    int numberOfVehicleStops = getRowCount(ds, "VehicleStops");
                    // Vehicle-level stops are counted from the VehicleStops rows. They take no
                    // Customer row and no CustomerStops table, so customerid and stopid are left
                    // as they are.
                    StopObject[] vehicleStopsArray = new StopObject[numberOfVehicleStops];

                    for (int y = 0; y < numberOfVehicleStops; y++)
                    {
                        vehicleStopsArray[y] = new StopObject();
                        // The data comes from the StopN tables after those used by owner and
                        // lien-holder stops. Example: if those used Stop0 to Stop2, two vehicle
                        // stops read Stop3 and Stop4.
                        vehicleStopsArray[y].StopIssueType = ConvertToString(ds, "Stop" + stopCounter, 0, "StopIssueType");
                        vehicleStopsArray[y].StopIssueTypeDescription = ConvertToString(ds, "Stop" + stopCounter, 0, "StopIssueTypeDescription");
                        vehicleStopsArray[y].StopIssueDate = ConvertToString(ds, "Stop" + stopCounter, 0, "StopIssueDate");
                        vehicleStopsArray[y].StopClearDate = ConvertToString(ds, "Stop" + stopCounter, 0, "StopClearDate");
                        vehicleStopsArray[y].VehicleNumber = ConvertToString(ds, "Stop" + stopCounter, 0, "VehicleNumber");
                        vehicleStopsArray[y].IdentificationNumber = ConvertToString(ds, "Stop" + stopCounter, 0, "IdentificationNumber");
                        vehicleStopsArray[y].CustomerNumber = ConvertToString(ds, "Stop" + stopCounter, 0, "CustomerNumber");
                        vehicleStopsArray[y].LicensePlateNumber = ConvertToString(ds, "Stop" + stopCounter, 0, "LicensePlateNumber");
                        // Moves on so that registration-customer stops start after the vehicle's
                        // own stops.
                        stopCounter++;

                    }

                    vehicleObj.stops = vehicleStopsArray;

                    //Vehicle Stops End
                    //Vehicle Brand Block
                    int numberOfBrands = getRowCount(ds, "VehicleBrand");
                    // Brands come straight from the VehicleBrand rows by index and use none of the
                    // shared counters; with no VehicleBrand table the array is empty.
                    BrandObject[] brandArray = new BrandObject[numberOfBrands];

                    for (int y = 0; y < numberOfBrands; y++)
                    {

                        brandArray[y] = new BrandObject();
                        brandArray[y].VehicleBrandCode = ConvertToString(ds, "VehicleBrand", y, "VehicleBrandCode");
                        brandArray[y].BrandDate = ConvertToString(ds, "VehicleBrand", y, "BrandDate");
                        brandArray[y].JurisdictionCode = ConvertToString(ds, "VehicleBrand", y, "JurisdictionCode");

                    }

                    vehicleObj.brands = brandArray;
                    //End Vehicle Brand Block
                    //Begin Registration Block
                    regObj.RegistrationNumber = ConvertToString(ds, "Registration", 0, "RegistrationNumber");
                    // Registration fields come from row 0 of the Registration table and, like the
                    // vehicle fields, are all stored as strings.
                    regObj.RegistrationType = ConvertToString(ds, "Registration", 0, "RegistrationType");
                    regObj.VehicleNumber = ConvertToString(ds, "Registration", 0, "VehicleNumber");
                    regObj.RegistrationStatusCode = ConvertToString(ds, "Registration", 0, "RegistrationStatusCode");
                    regObj.RegistrationUse = ConvertToString(ds, "Registration", 0, "RegistrationUse");
                    regObj.VehicleClassCode = ConvertToString(ds, "Registration", 0, "VehicleClassCode");
                    regObj.EffectiveDate = ConvertToString(ds, "Registration", 0, "EffectiveDate");
                    regObj.ExpirationDate = ConvertToString(ds, "Registration", 0, "ExpirationDate");
                    regObj.FleetNumber = ConvertToString(ds, "Registration", 0, "FleetNumber");
                    regObj.CancellationDate = ConvertToString(ds, "Registration", 0, "CancellationDate");
                    regObj.CancelReasonCode = ConvertToString(ds, "Registration", 0, "CancelReasonCode");
                    regObj.InitialFeePaidCode = ConvertToString(ds, "Registration", 0, "InitialFeePaidCode");
                    regObj.BiennialRegistrationFlag = ConvertToString(ds, "Registration", 0, "BiennialRegistrationFlag");
                    regObj.LegislativeIndicatorFlag = ConvertToString(ds, "Registration", 0, "LegislativeIndicatorFlag");
                    regObj.UsDotNumber = ConvertToString(ds, "Registration", 0, "UsDotNumber");
                    regObj.RegistrationOnlyReasonCode = ConvertToString(ds, "Registration", 0, "RegistrationOnlyReasonCode");
                    regObj.TemporaryLpIssueReasonCode = ConvertToString(ds, "Registration", 0, "TemporaryLpIssueReasonCode");
                    regObj.RegistrationOnlyFlag = ConvertToString(ds, "Registration", 0, "RegistrationOnlyFlag");
                    regObj.OwnerUnitNumber = ConvertToString(ds, "Registration", 0, "OwnerUnitNumber");
                    regObj.CityCode = ConvertToString(ds, "Registration", 0, "CityCode");
                    regObj.CountyCode = ConvertToString(ds, "Registration", 0, "CountyCode");
                    regObj.RentalParkFlag = ConvertToString(ds, "Registration", 0, "RentalParkFlag");
                    regObj.LicensePlateType = ConvertToString(ds, "Registration", 0, "LicensePlateType");
                    regObj.LicensePlateCode = ConvertToString(ds, "Registration", 0, "LicensePlateCode");
                    regObj.LicensePlateNumber = ConvertToString(ds, "Registration", 0, "LicensePlateNumber");
                    regObj.TrueLicensePlateNumber = ConvertToString(ds, "Registration", 0, "TrueLicensePlateNumber");
                    regObj.LicensePlateStatusCode = ConvertToString(ds, "Registration", 0, "LicensePlateStatusCode");
                    regObj.PlateReplacementReasonCode = ConvertToString(ds, "Registration", 0, "PlateReplacementReasonCode");
                    regObj.PlateIssueDate = ConvertToString(ds, "Registration", 0, "PlateIssueDate");
                    regObj.PlateExpirationDate = ConvertToString(ds, "Registration", 0, "PlateExpirationDate");
                    regObj.ArfCredit = ConvertToString(ds, "Registration", 0, "ArfCredit");
                    regObj.DecalNumber = ConvertToString(ds, "Registration", 0, "DecalNumber");
                    regObj.DecalYear = ConvertToString(ds, "Registration", 0, "DecalYear");
                    regObj.DecalType = ConvertToString(ds, "Registration", 0, "DecalType");
                    regObj.DecalReplacementReasonCode = ConvertToString(ds, "Registration", 0, "DecalReplacementReasonCode");
                    regObj.DecalIssueDate = ConvertToString(ds, "Registration", 0, "DecalIssueDate");
                    regObj.HovDecalNumber = ConvertToString(ds, "Registration", 0, "HovDecalNumber");
                    regObj.HovDecalYear = ConvertToString(ds, "Registration", 0, "HovDecalYear");
                    regObj.HovExpirationDate = ConvertToString(ds, "Registration", 0, "HovExpirationDate");
                    regObj.HovDecalReplacementReasonCode = ConvertToString(ds, "Registration", 0, "HovDecalReplacementReasonCode");
                    regObj.DealerLicenseNumber = ConvertToString(ds, "Registration", 0, "DealerLicenseNumber");
                    // OwnerCount and StopCount are only copied as text; the loops below size their
                    // arrays from table row counts.
                    regObj.OwnerCount = ConvertToString(ds, "Registration", 0, "OwnerCount");
                    regObj.StopCount = ConvertToString(ds, "Registration", 0, "StopCount");


                    // The number of registration owners is the row count of the RegistrationOwners
                    // table. It is 0 when that table is absent, which leaves registrationOwners
                    // empty and leaves any remaining Customer rows unread.
                    int numberOfOwners = getRowCount(ds, "RegistrationOwners");
                    RegistrationOwnerObject[] regOwnerArray = new RegistrationOwnerObject[numberOfOwners];




                    for (int i = 0; i < numberOfOwners; i++)
                    {
                        regOwnerArray[i] = new RegistrationOwnerObject();
                        // Owner link fields are read from row i of the RegistrationOwner table.
                        regOwnerArray[i].CustomerNumber = ConvertToString(ds, "RegistrationOwner", i, "CustomerNumber");
                        regOwnerArray[i].RegistrationNumber = ConvertToString(ds, "RegistrationOwner", i, "RegistrationNumber");
                        regOwnerArray[i].JointOwnershipNumber = ConvertToString(ds, "RegistrationOwner", i, "JointOwnershipNumber");

                        // Each registration owner takes an equal share of the Customer rows that
                        // the owner and lien blocks did not consume. With 5 Customer rows and
                        // customerid at 3, a single registration owner gets rows 3 and 4; two get
                        // one row each. customerid ends at 5.
                        int numberOfCustomers = Math.Max(0, getRowCount(ds, "Customer") - customerid) / (numberOfOwners - i);
                        // The divisor numberOfOwners - i is at least 1 because i < numberOfOwners.
                        // When the rows do not divide evenly, later owners get the extra: 3 rows
                        // left for 2 owners give 3/2 = 1 row to the first and 2/1 = 2 to the
                        // second. If earlier blocks already used every Customer row, Math.Max
                        // keeps the count at 0.
                        CustomerObject[] customerArray = new CustomerObject[numberOfCustomers];

                        for (int x = 0; x < numberOfCustomers; x++)
                        {
                            customerArray[x] = new CustomerObject();

                            // customerid continues after the owner and lien-holder rows, so
                            // registration customers are the remaining Customer rows in order.
                            customerArray[x].CustomerType = ConvertToString(ds, "Customer", customerid, "CustomerType");
                            customerArray[x].FeidNumber = ConvertToString(ds, "Customer", customerid, "FeidNumber");
                            customerArray[x].FeidSuffix = ConvertToString(ds, "Customer", customerid, "FeidSuffix");
                            customerArray[x].CompanyName = ConvertToString(ds, "Customer", customerid, "CompanyName");
                            customerArray[x].DriverLicenseNumber = ConvertToString(ds, "Customer", customerid, "DriverLicenseNumber");
                            customerArray[x].LastName = ConvertToString(ds, "Customer", customerid, "LastName");
                            customerArray[x].MiddleName = ConvertToString(ds, "Customer", customerid, "MiddleName");
                            customerArray[x].FirstName = ConvertToString(ds, "Customer", customerid, "FirstName");
                            customerArray[x].NameSuffix = ConvertToString(ds, "Customer", customerid, "NameSuffix");
                            customerArray[x].ResidenceCounty = ConvertToString(ds, "Customer", customerid, "ResidenceCounty");
                            customerArray[x].ResidenceStatus = ConvertToString(ds, "Customer", customerid, "ResidenceStatus");
                            customerArray[x].SexCode = ConvertToString(ds, "Customer", customerid, "SexCode");
                            customerArray[x].Race = ConvertToString(ds, "Customer", customerid, "Race");
                            customerArray[x].Height = ConvertToString(ds, "Customer", customerid, "Height");
                            customerArray[x].DateOfBirth = ConvertToString(ds, "Customer", customerid, "DateOfBirth");
                            customerArray[x].TowingCompanyFlag = ConvertToString(ds, "Customer", customerid, "TowingCompanyFlag");
                            customerArray[x].EltStatus = ConvertToString(ds, "Customer", customerid, "EltStatus");
                            customerArray[x].DealerLicenseNumber = ConvertToString(ds, "Customer", customerid, "DealerLicenseNumber");
                            customerArray[x].MailSuppressionFlag = ConvertToString(ds, "Customer", customerid, "MailSuppressionFlag");
                            customerArray[x].AddressNonDisclosureFlag = ConvertToString(ds, "Customer", customerid, "AddressNonDisclosureFlag");
                            customerArray[x].LawEnforcementFlag = ConvertToString(ds, "Customer", customerid, "LawEnforcementFlag");
                            customerArray[x].HandicapEligibleFlag = ConvertToString(ds, "Customer", customerid, "HandicapEligibleFlag");
                            customerArray[x].SexualPredatorFlag = ConvertToString(ds, "Customer", customerid, "SexualPredatorFlag");

                            customerArray[x].MailingAddressNumber = ConvertToString(ds, "Customer", customerid, "MailingAddressNumber");
                            customerArray[x].MailingStreetAddress = ConvertToString(ds, "Customer", customerid, "MailingStreetAddress");
                            customerArray[x].MailingApartmentNumber = ConvertToString(ds, "Customer", customerid, "MailingApartmentNumber");
                            customerArray[x].MailingCity = ConvertToString(ds, "Customer", customerid, "MailingCity");
                            customerArray[x].MailingStateCode = ConvertToString(ds, "Customer", customerid, "MailingStateCode");
                            customerArray[x].MailingCountryCode = ConvertToString(ds, "Customer", customerid, "MailingCountryCode");
                            customerArray[x].MailingZipCode = ConvertToString(ds, "Customer", customerid, "MailingZipCode");
                            customerArray[x].MailingZipPlus = ConvertToString(ds, "Customer", customerid, "MailingZipPlus");
                            customerArray[x].MailingForeignPostalCode = ConvertToString(ds, "Customer", customerid, "MailingForeignPostalCode");

                            customerArray[x].ResidentialAddressNumber = ConvertToString(ds, "Customer", customerid, "ResidentialAddressNumber");
                            customerArray[x].ResidentialStreetAddress = ConvertToString(ds, "Customer", customerid, "ResidentialStreetAddress");
                            customerArray[x].ResidentialApartmentNumber = ConvertToString(ds, "Customer", customerid, "ResidentialApartmentNumber");
                            customerArray[x].ResidentialCity = ConvertToString(ds, "Customer", customerid, "ResidentialCity");
                            customerArray[x].ResidentialStateCode = ConvertToString(ds, "Customer", customerid, "ResidentialStateCode");
                            customerArray[x].ResidentialCountryCode = ConvertToString(ds, "Customer", customerid, "ResidentialCountryCode");
                            customerArray[x].ResidentialZipCode = ConvertToString(ds, "Customer", customerid, "ResidentialZipCode");
                            customerArray[x].ResidentialZipPlus = ConvertToString(ds, "Customer", customerid, "ResidentialZipPlus");
                            customerArray[x].ResidentialForeignPostalCode = ConvertToString(ds, "Customer", customerid, "ResidentialForeignPostalCode");

                            // Stops for each registration customer follow the same pattern,
                            // continuing stopid and stopCounter past the vehicle's own stops.
                            int numberOfStops = getRowCount(ds, "CustomerStops" + stopid.ToString());

                            StopObject[] stopsArray = new StopObject[numberOfStops];

                            for (int z = 0; z < numberOfStops; z++)
                            {
                                stopsArray[z] = new StopObject();
                                stopsArray[z].StopIssueType = ConvertToString(ds, "Stop" + stopCounter, 0, "StopIssueType");
                                stopsArray[z].StopIssueTypeDescription = ConvertToString(ds, "Stop" + stopCounter, 0, "StopIssueTypeDescription");
                                stopsArray[z].StopIssueDate = ConvertToString(ds, "Stop" + stopCounter, 0, "StopIssueDate");
                                stopsArray[z].StopClearDate = ConvertToString(ds, "Stop" + stopCounter, 0, "StopClearDate");
                                stopsArray[z].VehicleNumber = ConvertToString(ds, "Stop" + stopCounter, 0, "VehicleNumber");
                                stopsArray[z].IdentificationNumber = ConvertToString(ds, "Stop" + stopCounter, 0, "IdentificationNumber");
                                stopsArray[z].CustomerNumber = ConvertToString(ds, "Stop" + stopCounter, 0, "CustomerNumber");
                                stopsArray[z].LicensePlateNumber = ConvertToString(ds, "Stop" + stopCounter, 0, "LicensePlateNumber");
                                stopCounter++;
                            }

                            customerArray[x].stops = stopsArray;
                            stopid++;
                            // Both counters move once per customer, so the next owner's share
                            // starts at the following Customer row and CustomerStops table.
                            customerid++;

                        }

                        regOwnerArray[i].RegistrationCustomers = customerArray;
                    }


                    regObj.registrationOwners = regOwnerArray;

                    // The full branch sets registration and vehicle and leaves partialVehicle
                    // unassigned.
                    results.registration = regObj;
                    results.vehicle = vehicleObj;
                    return results;
                    //End Registration Block
                }
                else
                {

                    // Also used for a RecordCount of 0 or a missing RecordCount, both of which
                    // give an empty array. A negative count makes this allocation throw.
                    PartialVehicleObject[] partVehArray = new PartialVehicleObject[recordCounts];

                    // Reads row i of PartialVehicleRecord for each counted record; rows the table
                    // lacks give objects whose fields are empty strings. The shared customer and
                    // stop counters play no part here.
                    for (int i = 0; i < recordCounts; i++)
                    {

                        partVehArray[i] = new PartialVehicleObject();
                        partVehArray[i].IdentificationNumber = ConvertToString(ds, "PartialVehicleRecord", i, "IdentificationNumber");
                        partVehArray[i].BodyCode = ConvertToString(ds, "PartialVehicleRecord", i, "BodyCode");
                        partVehArray[i].YearMake = ConvertToString(ds, "PartialVehicleRecord", i, "YearMake");
                        partVehArray[i].MakeCode = ConvertToString(ds, "PartialVehicleRecord", i, "MakeCode");
                        partVehArray[i].MakeCodeDescription = ConvertToString(ds, "PartialVehicleRecord", i, "MakeCodeDescription");
                        partVehArray[i].TitleNumber = ConvertToString(ds, "PartialVehicleRecord", i, "TitleNumber");
                        partVehArray[i].LicensePlateNumber = ConvertToString(ds, "PartialVehicleRecord", i, "LicensePlateNumber");
                    }

                    // This branch sets partialVehicle only; vehicle and registration are not
                    // assigned by this method.
                    results.partialVehicle = partVehArray;
                    return results;
                }

            }
            catch (System.Exception)
            {
                // Rethrows the caught exception unchanged with its original stack trace. A
                // FormatException from OwnerCount or an allocation error therefore reaches the
                // caller as is, and no Results object is returned.
                throw;
            }
        }

        /// <summary>
        /// Converts a named field to a string
        /// </summary>
        /// <param name="ds"></param>
        /// <param name="tableName"></param>
        /// <param name="row"></param>
        /// <param name="fieldName"></param>
        /// <returns></returns>
        public string ConvertToString(DataSet ds, string tableName, int row, string fieldName)
        {
            // Returns the field's ToString text, so DBNull gives an empty string. Any failure is
            // caught and also gives an empty string: a null DataSet, no table of that name (the
            // indexer then gives null), a row index out of range, or an unknown column. Callers
            // cannot tell a missing field from an empty one.
            try
            {
                return ds.Tables[tableName].Rows[row][fieldName].ToString();
            }
            catch { return ""; }

        }

        /// <summary>
        /// converts to integer a named field.
        /// </summary>
        /// <param name="ds"></param>
        /// <param name="tableName"></param>
        /// <param name="row"></param>
        /// <param name="fieldName"></param>
        /// <returns></returns>
        public double ConvertToNumber(DataSet ds, string tableName, int row, string fieldName)
        {
            // InvariantCulture makes '.' the decimal point whatever the machine's culture, so
            // '12.50' gives 12.5 everywhere. The result is a double; CreateDataObject converts it
            // to int where it needs a count.
            try
            {
                // Any failure gives 0: a missing table, row or column, DBNull, or a value that
                // is not a number. The value is read as written in the reply, cents included.
                return Convert.ToDouble(ds.Tables[tableName].Rows[row][fieldName], System.Globalization.CultureInfo.InvariantCulture);
            }
            catch { return 0; }
        }

        /// <summary>
        /// Gets the number of rows in  a certain table
        /// </summary>
        /// <param name="ds"></param>
        /// <param name="tableName"></param>
        /// <returns></returns>
        public int getRowCount(DataSet ds, string tableName)
        {
            // Returns 0 when the DataSet is null or has no table with that name, so callers can
            // treat an absent section as empty. Convert.ToInt32 here passes the int row count
            // through unchanged.
            try
            {
                return Convert.ToInt32(ds.Tables[tableName].Rows.Count);
            }
            catch { return 0; }
        }
    }
}
