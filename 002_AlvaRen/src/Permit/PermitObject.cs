using AlvaRen.Objects;

namespace AlvaRen.Permit
{
    /// <summary>
    /// Contains the parking permit details
    /// </summary>
    public class PermitObject:BaseObject
    {
        /// <value>The parking permit registration number</value>
        private string _PpRegistrationNumber;
        /// <summary>
        /// Every property is a plain wrapper over its backing field, with no validation or
        /// trimming.
        /// </summary>
        public string PpRegistrationNumber { get { return _PpRegistrationNumber; } set { _PpRegistrationNumber = value; } }

        /// <value>The Parking Permit Number on the Placard (Not the Parking Permit ID)</value>
        private string _ParkingPermitNumber;
        public string ParkingPermitNumber { get { return _ParkingPermitNumber; } set { _ParkingPermitNumber = value; } }

        /// <value>A for Accessible
        /// C for Conditional
        /// I for Temporary
        /// L for Low Vision</value>
        private string _ParkingPermitType;
        /// <summary>
        /// Holds the raw code from the reply. Nothing limits it to the listed letters.
        /// </summary>
        public string ParkingPermitType { get { return _ParkingPermitType; } set { _ParkingPermitType = value; } }

        /// <value>First for the First issuance of a permit
        /// 2nd for Second issuance of a permit
        /// The issue Type of the application associated with this issuance</value>
        private string _ParkingPermitIssueType;
        public string ParkingPermitIssueType { get { return _ParkingPermitIssueType; } set { _ParkingPermitIssueType = value; } }

        /// <value>Date this permit will become active (YYYYMMDD)</value>
        private string _IssueDate;
        /// <summary>
        /// Dates are kept as the service's text. Nothing here parses or checks the YYYYMMDD form.
        /// </summary>
        public string IssueDate { get { return _IssueDate; } set { _IssueDate = value; } }

        /// <value>Reason code the record was cancelled if cancelled
        /// C - Renewal
        /// V - Voided</value>
        private string _CancelReasonCode;
        public string CancelReasonCode { get { return _CancelReasonCode; } set { _CancelReasonCode = value; } }

        /// <value>Date the parking permit record will be effective (YYYYMMDD)</value>
        private string _EffectiveDate;
        public string EffectiveDate { get { return _EffectiveDate; } set { _EffectiveDate = value; } }

        /// <value>Date the parking permit record will expire (YYYYMMDD)</value>
        private string _ExpirationDate;
        public string ExpirationDate { get { return _ExpirationDate; } set { _ExpirationDate = value; } }

        /// <value>Registration Type (wait times)
        /// N - No Waiting Time
        /// W - 7 Day Waiting Time
        /// V - Voided</value>
        private string _ParkingPermitRegType;
        public string ParkingPermitRegType { get { return _ParkingPermitRegType; } set { _ParkingPermitRegType = value; } }

        /// <value>Date the record was cancelled (YYYYMMDD)</value>
        private string _CancellationDate;
        public string CancellationDate { get { return _CancellationDate; } set { _CancellationDate = value; } }

        /// <value>Y for a physician who lives in another state who lists an in-state address where they
        /// can be reached and must appear on all prescriptions</value>
        private string _OutOfStatePhysicianFlag;
        public string OutOfStatePhysicianFlag { get { return _OutOfStatePhysicianFlag; } set { _OutOfStatePhysicianFlag = value; } }

        /// <value>Customer object</value>
        private CustomerObject _customer;
        /// <summary>
        /// The constructor leaves this null. PermitBaseClass assigns it when building a result.
        /// </summary>
        public CustomerObject customer { get { return _customer; } set { _customer = value; } }

        /// <summary>
        /// Default Constructor
        /// </summary>
        public PermitObject()
        {
            // Every string field starts as "", so a value the reply never supplies reads as empty
            // rather than null.
            PpRegistrationNumber = "";
            ParkingPermitNumber = "";
            ParkingPermitType = "";
            ParkingPermitIssueType = "";
            IssueDate = "";
            CancelReasonCode = "";
            EffectiveDate = "";
            ExpirationDate = "";
            ParkingPermitRegType = "";
            CancellationDate = "";
            OutOfStatePhysicianFlag = "";

        }
    }
}
