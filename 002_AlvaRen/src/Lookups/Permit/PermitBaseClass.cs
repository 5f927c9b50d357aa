/*
 * Holds the permit endpoint and credentials and turns a parking-permit reply, already loaded into
 * a DataSet by DMVLookup, into a Results object holding one PermitObject with its customer. A
 * subclass appends its query to url, passes userName and password to DMVLookup, then calls
 * CreateDataObject. Every value is read through ConvertToString or ConvertToNumber, which give an
 * empty string or 0 for a missing table, row or column, so a reply with no permit still yields a
 * PermitObject with empty fields.
 */
using System;
using System.IO;
using System.Data;
using System.Linq;

namespace AlvaRen.Lookups.Permit
{
    public abstract class PermitBaseClass
    {
        #region Properties & Variables
        /// <summary>
        /// Starts from the configured permit endpoint, without going through the url setter's
        /// checks.
        /// </summary>
        private string m_url = Properties.Settings.Default.permitURL;
        /// <summary>
        /// Subclasses concatenate their query directly onto this value.
        /// </summary>
        protected string url
        {
            get
            {
                return m_url;
            }
            set
            {
                // A value that is not an absolute URI throws and leaves the stored endpoint as it
                // was; null throws from ToString.
                if (!Uri.IsWellFormedUriString(value.ToString(), UriKind.Absolute))
                    throw new Exception("Invalid URL Specified");

                if (value.ToString().Contains('?'))
                    m_url = value.ToString();
                else
                    m_url = value.ToString() + "?";
            }
        }
        /// <summary>
        /// The permit lookups use the same userName and password settings as the driver lookups;
        /// only the endpoint settings differ.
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
                // Each assignment reloads the endpoint and both credentials from settings,
                // replacing any url set earlier, so set demoMode before a custom url.
                m_DemoMode = value;
                if (value)
                {
                    // Set the URL, UserName and password to our demo boxes
                    m_url = Properties.Settings.Default.demoPermitURL;
                    userName = Properties.Settings.Default.demoUserName;
                    password = Properties.Settings.Default.demoPassword;
                }
                else
                {
                    // Set the URL, UserName and password to our live boxes
                    m_url = Properties.Settings.Default.permitURL;
                    userName = Properties.Settings.Default.userName;
                    password = Properties.Settings.Default.password;
                }
            }
        }
        #endregion

        #region Methods
        /// <summary>
        /// Unlike the driver mapping, this reads row 0 of ParkingPermit and Customer whatever
        /// RecordCount says, so a reply with several permits yields only the first and a reply with
        /// none yields empty fields.
        /// </summary>
        public Results CreateDataObject(DataSet ds)
        {
            try
            {
                // Now build our results
                Results ret = new Results();
                // Build a new permit object for later use
                AlvaRen.Permit.PermitObject permit = new AlvaRen.Permit.PermitObject();
                // Build the raw data string for reporting
                StringWriter writer = new StringWriter();
                // rawData holds the DataSet written back as XML, which is the parsed form of the
                // reply.
                ds.WriteXml(writer);
                ret.rawData = writer.ToString();
                // Set the values we need regardless of number of records returned
                ret.status = ConvertToString(ds, "ParkingPermitRecordResponse", 0, "Status");
                // RecordCount is parsed as a double and converted to int; a missing value becomes
                // 0.
                ret.recordCount = Convert.ToInt32(ConvertToNumber(ds, "ParkingPermitRecordResponse", 0, "RecordCount"));
                ret.transactionID = ConvertToString(ds, "Transaction", 0, "TransactionId");
                // A missing Transaction table leaves transactionID empty and transactionAmount at
                // 0.
                ret.transactionAmount = ConvertToNumber(ds, "Transaction", 0, "TransactionAmount");
                ret.errorCode = ConvertToString(ds, "Error", 0, "ErrorCode");
                // errorCode and errorText stay empty when the reply has no Error table.
                ret.errorText = ConvertToString(ds, "Error", 0, "ErrorText");
                // Build the permit object
                permit.PpRegistrationNumber = ConvertToString(ds, "ParkingPermit", 0, "PpRegistrationNumber");
                // Permit fields come from row 0 of the ParkingPermit table; a missing column
                // leaves the field as an empty string, the same value the constructor sets.
                permit.ParkingPermitNumber = ConvertToString(ds, "ParkingPermit", 0, "ParkingPermitNumber");
                permit.ParkingPermitType = ConvertToString(ds, "ParkingPermit", 0, "ParkingPermitType");
                permit.ParkingPermitIssueType = ConvertToString(ds, "ParkingPermit", 0, "ParkingPermitIssueType");
                permit.IssueDate = ConvertToString(ds, "ParkingPermit", 0, "IssueDate");
                permit.CancelReasonCode = ConvertToString(ds, "ParkingPermit", 0, "CancelReasonCode");
                permit.EffectiveDate = ConvertToString(ds, "ParkingPermit", 0, "EffectiveDate");
                permit.ExpirationDate = ConvertToString(ds, "ParkingPermit", 0, "ExpirationDate");
                permit.ParkingPermitRegType = ConvertToString(ds, "ParkingPermit", 0, "ParkingPermitRegType");
                permit.CancellationDate = ConvertToString(ds, "ParkingPermit", 0, "CancellationDate");
                permit.OutOfStatePhysicianFlag = ConvertToString(ds, "ParkingPermit", 0, "OutOfStatePhysicianFlag");
                // Build the customer
                Objects.CustomerObject newCustomer = new Objects.CustomerObject();
                // Only the Customer table is read here, without the VehicleOwner fields used by
                // the driver mapping, so those CustomerObject fields are not assigned by this
                // method.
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
                // now add them all
                permit.customer = newCustomer;
                ret.permit = permit;
                return ret;
            }
            catch (Exception)
            {
                // throw; rethrows with the original stack trace; the catch adds nothing else.
                throw;
            }

        }

        /// <summary>
        /// Returns the cell text, or an empty string for a missing table, an out-of-range row, a
        /// missing column or a DBNull cell.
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
                // Uses the invariant culture, so "4.25" is 4.25 on any machine; a DBNull or
                // unparsable cell ends as 0.
                return Convert.ToDouble(ds.Tables[tableName].Rows[row][fieldName], System.Globalization.CultureInfo.InvariantCulture);
            }
            catch
            {
                // Return zero - no data found
                return 0;
            }
        }

        /// <summary>
        /// Returns the row count of the named table, or 0 when the DataSet has no such table.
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
