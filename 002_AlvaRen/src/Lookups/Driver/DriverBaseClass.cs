/*
 * Turns a driver-record reply, already loaded into a DataSet by DMVLookup, into a Results object,
 * and holds the endpoint and credentials that subclasses pass to DMVLookup. A subclass appends its
 * query string to url, calls DMVLookup.Lookup with userName and password, and hands the DataSet to
 * CreateDataObject. CreateDataObject reads every value through ConvertToString, ConvertToNumber
 * and getRowCount, which turn a missing table, row or column into an empty string or zero instead
 * of an exception. A reply with exactly one record fills a full driver with its customer, stops
 * and restrictions; any other count fills an array of partial driver records.
 */
using System;
using System.IO;
using System.Data;
using System.Linq;
using AlvaRen.Driver;

namespace AlvaRen.Lookups.Driver
{
    /// <summary>
    /// Contains the basic elements for all Driver Lookups
    /// </summary>
    public abstract class DriverBaseClass
    {
        #region Properties & Variables
        /// <summary>
        /// Starts from the configured live driver endpoint; this initial value does not pass
        /// through the url setter, so it is used exactly as the setting stores it.
        /// </summary>
        private string m_url = Properties.Settings.Default.driverURL;
        /// <summary>
        /// Subclasses append query parameters such as searchKey=... directly to this value, so it
        /// is expected to already carry the query separator.
        /// </summary>
        protected string url
        {
            get
            {
                return m_url;
            }
            set
            {
                // Rejects anything that is not an absolute URI, so a relative path or an empty
                // string throws before the stored endpoint changes; a null value throws from
                // ToString.
                if (!Uri.IsWellFormedUriString(value.ToString(), UriKind.Absolute))
                    throw new Exception("Invalid URL Specified");

                if (value.ToString().Contains('?'))
                    m_url = value.ToString();
                else
                    m_url = value.ToString() + "?";
            }
        }
        /// <summary>
        /// Credentials start as the live account from settings; demoMode replaces them together
        /// with the endpoint.
        /// </summary>
        protected string userName = Properties.Settings.Default.userName;
        protected string password = Properties.Settings.Default.password;
        private bool m_DemoMode = false;
        // This property will tell the app to look in the demo lanes
        public bool demoMode
        {
            get
            {
                return m_DemoMode;
            }
            set
            {
                // Every assignment, true or false, resets m_url, userName and password from
                // settings, so a url set earlier through the setter is overwritten; set demoMode
                // first and url afterwards to keep a custom endpoint.
                m_DemoMode = value;
                if (value)
                {
                    // Set the URL, UserName and password to our demo boxes
                    m_url = Properties.Settings.Default.demoDriverURL;
                    userName = Properties.Settings.Default.demoUserName;
                    password = Properties.Settings.Default.demoPassword;
                }
                else
                {
                    // Set the URL, UserName and password to our live boxes
                    m_url = Properties.Settings.Default.driverURL;
                    userName = Properties.Settings.Default.userName;
                    password = Properties.Settings.Default.password;
                }
            }
        }
        #endregion

        #region Methods
        /// <summary>
        /// Maps the DataSet produced by DMVLookup onto a Results object. RecordCount chooses the
        /// shape: 1 fills ret.driver, and any other value, including the 0 returned when the field
        /// is missing, fills ret.partialDriver with that many entries.
        /// </summary>
        public Results CreateDataObject(DataSet ds)
        {
            try
            {
                // Get the record count
                int recordCount = Convert.ToInt32(ConvertToNumber(ds,"DriverRecordResponse",0, "RecordCount"));
                // Build a couple of indexes To keep track of our stuff
                int i = 0;
                // stopsIndex selects a CustomerStops table by its number suffix. stopCounter
                // selects Stop tables, which DMVLookup numbers across the whole reply rather than
                // per group.
                int stopsIndex = 0;
                int stopCounter = 0;
                // Now build our results
                Results ret = new Results();
                DriverObject newDriver = new DriverObject();
                // Build the raw data string for reporting
                StringWriter writer = new StringWriter();
                // WriteXml serialises the whole DataSet, the renamed CustomerStopsN and StopN
                // elements included, so rawData shows the tables as parsed rather than the bytes
                // received.
                ds.WriteXml(writer);
                ret.rawData = writer.ToString();
                // Set the values we need regardless of number of records returned
                ret.status = ConvertToString(ds, "DriverRecordResponse", 0, "Status");
                // These header values are filled for every record count; a missing Transaction or
                // Error table leaves the matching fields as an empty string or 0.
                ret.recordCount = Convert.ToInt32(ConvertToNumber(ds, "DriverRecordResponse", 0, "RecordCount"));
                ret.transactionID = ConvertToString(ds, "Transaction", 0, "TransactionId");
                ret.transactionAmount = ConvertToNumber(ds, "Transaction", 0, "TransactionAmount");
                ret.errorCode = ConvertToString(ds, "Error", 0, "ErrorCode");
                ret.errorText = ConvertToString(ds, "Error", 0, "ErrorText");
                // See how many records we have returned
                if (recordCount == 1)
                {
                    // Driver fields come from row 0 of the License table; any absent column comes
                    // back as an empty string.
                    newDriver.DriverLicenseNumber = ConvertToString(ds, "License", 0, "DriverLicenseNumber");
                    newDriver.EligibilityStatus = ConvertToString(ds, "License", 0, "EligibilityStatus");
                    newDriver.PriorDriverLicenseNumber = ConvertToString(ds, "License", 0, "PriorDriverLicenseNumber");
                    newDriver.LicenseType = ConvertToString(ds, "License", 0, "LicenseType");
                    newDriver.IssueDate = ConvertToString(ds, "License", 0, "IssueDate");
                    newDriver.ExpireDate = ConvertToString(ds, "License", 0, "ExpireDate");
                    newDriver.OrganDonorFlag = ConvertToString(ds, "License", 0, "OrganDonorFlag");
                    newDriver.MotorcycleStatus = ConvertToString(ds, "License", 0, "MotorcycleStatus");
                    // Build the objects
                    Objects.CustomerObject newCustomer = new Objects.CustomerObject();
                    // VehicleOwner and Customer are separate tables in the parsed reply, so the
                    // customer is assembled from row 0 of each.
                    newCustomer.CustomerNumber = ConvertToString(ds, "VehicleOwner", 0, "CustomerNumber");
                    newCustomer.VehicleNumber = ConvertToString(ds, "VehicleOwner", 0, "VehicleNumber");
                    newCustomer.JointOwnershipNumber = ConvertToString(ds, "VehicleOwner", 0, "JointOwnershipNumber");
                    newCustomer.JointOwnershipTypeCode = ConvertToString(ds, "VehicleOwner", 0, "JointOwnershipTypeCode");
                    newCustomer.CustomerType = ConvertToString(ds, "Customer", 0, "CustomerType");
                    newCustomer.FeidNumber = ConvertToString(ds, "Customer", 0, "FeidNumber");
                    newCustomer.FeidSuffix = ConvertToString(ds, "Customer", 0, "FeidSuffix");
                    newCustomer.CompanyName = ConvertToString(ds, "Customer", 0, "CompanyName");
                    newCustomer.DriverLicenseNumber = ConvertToString(ds, "Customer", 0, "DriverLicenseNumber");
                    newCustomer.LastName = ConvertToString(ds, "Customer", 0, "LastName");
                    newCustomer.MiddleName = ConvertToString(ds, "Customer", 0, "MiddleName");
                    newCustomer.FirstName = ConvertToString(ds, "Customer", 0, "FirstName");
                    newCustomer.NameSuffix = ConvertToString(ds, "Customer", 0, "NameSuffix");
                    newCustomer.ResidenceCounty = ConvertToString(ds, "Customer", 0, "ResidenceCounty");
                    newCustomer.ResidenceStatus = ConvertToString(ds, "Customer", 0, "ResidenceStatus");
                    newCustomer.SexCode = ConvertToString(ds, "Customer", 0, "SexCode");
                    newCustomer.Race = ConvertToString(ds, "Customer", 0, "Race");
                    newCustomer.Height = ConvertToString(ds, "Customer", 0, "Height");
                    newCustomer.DateOfBirth = ConvertToString(ds, "Customer", 0, "DateOfBirth");
                    newCustomer.TowingCompanyFlag = ConvertToString(ds, "Customer", 0, "TowingCompanyFlag");
                    newCustomer.EltStatus = ConvertToString(ds, "Customer", 0, "EltStatus");
                    newCustomer.DealerLicenseNumber = ConvertToString(ds, "Customer", 0, "DealerLicenseNumber");
                    newCustomer.MailSuppressionFlag = ConvertToString(ds, "Customer", 0, "MailSuppressionFlag");
                    newCustomer.AddressNonDisclosureFlag = ConvertToString(ds, "Customer", 0, "AddressNonDisclosureFlag");
                    newCustomer.LawEnforcementFlag = ConvertToString(ds, "Customer", 0, "LawEnforcementFlag");
                    newCustomer.HandicapEligibleFlag = ConvertToString(ds, "Customer", 0, "HandicapEligibleFlag");
                    newCustomer.SexualPredatorFlag = ConvertToString(ds, "Customer", 0, "SexualPredatorFlag");
                    newCustomer.MailingAddressNumber = ConvertToString(ds, "Customer", 0, "MailingAddressNumber");
                    newCustomer.MailingStreetAddress = ConvertToString(ds, "Customer", 0, "MailingStreetAddress");
                    newCustomer.MailingApartmentNumber = ConvertToString(ds, "Customer", 0, "MailingApartmentNumber");
                    newCustomer.MailingCity = ConvertToString(ds, "Customer", 0, "MailingCity");
                    newCustomer.MailingStateCode = ConvertToString(ds, "Customer", 0, "MailingStateCode");
                    newCustomer.MailingCountryCode = ConvertToString(ds, "Customer", 0, "MailingCountryCode");
                    newCustomer.MailingZipCode = ConvertToString(ds, "Customer", 0, "MailingZipCode");
                    newCustomer.MailingZipPlus = ConvertToString(ds, "Customer", 0, "MailingZipPlus");
                    newCustomer.MailingForeignPostalCode = ConvertToString(ds, "Customer", 0, "MailingForeignPostalCode");
                    newCustomer.ResidentialAddressNumber = ConvertToString(ds, "Customer", 0, "ResidentialAddressNumber");
                    newCustomer.ResidentialStreetAddress = ConvertToString(ds, "Customer", 0, "ResidentialStreetAddress");
                    newCustomer.ResidentialApartmentNumber = ConvertToString(ds, "Customer", 0, "ResidentialApartmentNumber");
                    newCustomer.ResidentialCity = ConvertToString(ds, "Customer", 0, "ResidentialCity");
                    newCustomer.ResidentialStateCode = ConvertToString(ds, "Customer", 0, "ResidentialStateCode");
                    newCustomer.ResidentialCountryCode = ConvertToString(ds, "Customer", 0, "ResidentialCountryCode");
                    newCustomer.ResidentialZipCode = ConvertToString(ds, "Customer", 0, "ResidentialZipCode");
                    newCustomer.ResidentialZipPlus = ConvertToString(ds, "Customer", 0, "ResidentialZipPlus");
                    newCustomer.ResidentialForeignPostalCode = ConvertToString(ds, "Customer", 0, "ResidentialForeignPostalCode");
                    // Get the count of how many stops we have in the first group
                    int stopCount = getRowCount(ds, "CustomerStops" + stopsIndex.ToString());
                    // The array length is the row count of the table named CustomerStops plus
                    // stopsIndex, here CustomerStops0; if the parsed reply has no table under that
                    // name, getRowCount returns 0 and the customer gets an empty stops array.
                    Objects.StopObject[] newStops = new Objects.StopObject[stopCount];
                    // Loop through the first group of stops as indexed by stopsIndex
                    for (int stopRows = 0; stopRows < stopCount; stopRows++)
                    {
                        newStops[stopRows] = new Objects.StopObject();
                        // DMVLookup gives each Stop element its own numbered name, so each stop is
                        // its own table with one row; the stop is read from row 0 of table Stop
                        // plus stopCounter, for example Stop0 and then Stop1 for the first two
                        // stops.
                        newStops[stopRows].StopIssueType = ConvertToString(ds, "Stop" + stopCounter.ToString(), 0, "StopIssueType");
                        newStops[stopRows].StopIssueTypeDescription = ConvertToString(ds, "Stop" + stopCounter.ToString(), 0, "StopIssueTypeDescription");
                        newStops[stopRows].StopIssueDate = ConvertToString(ds, "Stop" + stopCounter.ToString(), 0, "StopIssueDate");
                        newStops[stopRows].StopClearDate = ConvertToString(ds, "Stop" + stopCounter.ToString(), 0, "StopClearDate");
                        newStops[stopRows].VehicleNumber = ConvertToString(ds, "Stop" + stopCounter.ToString(), 0, "VehicleNumber");
                        newStops[stopRows].IdentificationNumber = ConvertToString(ds, "Stop" + stopCounter.ToString(), 0, "IdentificationNumber");
                        newStops[stopRows].CustomerNumber = ConvertToString(ds, "Stop" + stopCounter.ToString(), 0, "CustomerNumber");
                        newStops[stopRows].LicensePlateNumber = ConvertToString(ds, "Stop" + stopCounter.ToString(), 0, "LicensePlateNumber");
                        // Advancing stopCounter here moves on to the next uniquely numbered Stop
                        // table.
                        stopCounter++;
                    }
                    stopsIndex ++;
                    i++;
                    // The array is attached even when it is empty, so the customer holds a
                    // zero-length stops array rather than null.
                    newCustomer.stops = newStops;
                    // Get the count of restrictions
                    int restrictionCount = getRowCount(ds, "Restriction");
                    // The count and the values both come from the Restriction table, whether the
                    // restrictions share one Restrictions wrapper or each has its own.
                    RestrictionsObject[] newRestrictions = new RestrictionsObject[restrictionCount];
                    // Unlike stops, restrictions are read row by row from one table, so Rows is
                    // the row index; with no Restriction table the count is 0 and newRestrictions
                    // is empty.
                    for (int Rows = 0; Rows < restrictionCount; Rows ++)
                    {
                        newRestrictions[Rows] = new RestrictionsObject();
                        newRestrictions[Rows].RestrictCode = ConvertToString(ds, "Restriction", Rows, "RestrictCode");
                        newRestrictions[Rows].RestrictCodeDescription = ConvertToString(ds, "Restriction", Rows, "RestrictCodeDescription");
                        newRestrictions[Rows].RestrictExpireDate = ConvertToString(ds, "Restriction", Rows, "RestrictExpireDate");
                        stopCounter++;
                    }
                    // Update the return object
                    newDriver.restrictions = newRestrictions;
                    // The customer hangs off the driver and only the driver is set on ret; this
                    // branch does not assign ret.partialDriver.
                    newDriver.customer = newCustomer;
                    ret.driver = newDriver;
                    return ret;
                }
                else
                {
                    // Reached for every count other than 1: RecordCount 3 gives three entries read
                    // from rows 0 to 2 of PartialDriverRecord, and 0 gives an empty array. If the
                    // table has fewer rows than RecordCount, the extra entries get empty strings,
                    // because ConvertToString swallows the out-of-range row.
                    ret.partialDriver = new PartialDriverObject[recordCount];
                    for (i = 0; i < recordCount; i++)
                    {
                        ret.partialDriver[i] = new PartialDriverObject();
                        ret.partialDriver[i].DriverLicenseNumber = ConvertToString(ds, "PartialDriverRecord", i, "DriverLicenseNumber");
                        ret.partialDriver[i].ResidenceCounty = ConvertToString(ds, "PartialDriverRecord", i, "ResidenceCounty");
                        ret.partialDriver[i].FirstName = ConvertToString(ds, "PartialDriverRecord", i, "FirstName");
                        ret.partialDriver[i].MiddleName = ConvertToString(ds, "PartialDriverRecord", i, "MiddleName");
                        ret.partialDriver[i].LastName = ConvertToString(ds, "PartialDriverRecord", i, "LastName");
                        ret.partialDriver[i].NameSuffix = ConvertToString(ds, "PartialDriverRecord", i, "NameSuffix");
                        ret.partialDriver[i].Race = ConvertToString(ds, "PartialDriverRecord", i, "Race");
                    }
                    return ret;
                }

            }
            catch (Exception)
            {
                // throw; passes the exception on with its original stack trace; nothing is caught
                // or changed here.
                throw;
            }
            
        }

        /// <summary>
        /// Returns the cell as text, or an empty string when the table is absent, the row index is
        /// out of range or the column is missing, so callers never see a lookup exception. A cell
        /// holding DBNull also becomes an empty string.
        /// </summary>
        public string ConvertToString(DataSet ds, string tableName, int row, string fieldName)
        {
            try
            {
                return ds.Tables[tableName].Rows[row][fieldName].ToString();
            }
            catch
            {
                // Return an empty string - no data found
                return "";
            }
        }

        /// <summary>
        /// Any failure to find or convert the value returns 0. The value is read as written in
        /// the reply, cents included.
        /// </summary>
        public double ConvertToNumber(DataSet ds, string tableName, int row, string fieldName)
        {
            try
            {
                // Parses with the invariant culture, so "12.50" reads as 12.5 whatever the
                // machine's regional settings; a DBNull or non-numeric cell throws inside Convert
                // and ends as 0.
                return Convert.ToDouble(ds.Tables[tableName].Rows[row][fieldName], System.Globalization.CultureInfo.InvariantCulture);
            }
            catch
            {
                // Return zero - no data found
                return 0;
            }
        }

        /// <summary>
        /// Counts the rows of the named table, or returns 0 when the DataSet has no table by that
        /// name.
        /// </summary>
        public int getRowCount(DataSet ds, string tableName)
        {
            try
            {
                return Convert.ToInt32(ds.Tables[tableName].Rows.Count);
            }
            catch
            {
                return 0;
            }
        }
        #endregion

    }
}
