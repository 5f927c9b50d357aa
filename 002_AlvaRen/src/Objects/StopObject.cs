/*
 * Holds the details of one stop record as eight plain string properties, each backed by a private
 * field with no checks in its getter or setter, and a constructor that starts every property as an
 * empty string.
 */
namespace AlvaRen.Objects
{
	public class StopObject
	{
		#region Properties
		private string _StopIssueType;
		public string StopIssueType
		{
			get { return this._StopIssueType; }
			set { this._StopIssueType = value; }
		}

		private string _StopIssueTypeDescription;
		public string StopIssueTypeDescription
		{
			get { return this._StopIssueTypeDescription; }
			set { this._StopIssueTypeDescription = value; }
		}

		/// <summary>
		/// Dates are kept as raw strings, so no format is parsed or enforced; whatever text a
		/// caller assigns is returned unchanged.
		/// </summary>
		private string _StopIssueDate;
		public string StopIssueDate
		{
			get { return this._StopIssueDate; }
			set { this._StopIssueDate = value; }
		}

		private string _StopClearDate;
		public string StopClearDate
		{
			get { return this._StopClearDate; }
			set { this._StopClearDate = value; }
		}

		private string _VehicleNumber;
		public string VehicleNumber
		{
			get { return this._VehicleNumber; }
			set { this._VehicleNumber = value; }
		}
		
		private string _IdentificationNumber;
		public string IdentificationNumber
		{
			get { return this._IdentificationNumber; }
			set { this._IdentificationNumber = value; }
		}

		private string _CustomerNumber;
		public string CustomerNumber
		{
			get { return this._CustomerNumber; }
			set { this._CustomerNumber = value; }
		}

		private string _LicensePlateNumber;
		public string LicensePlateNumber
		{
			get { return this._LicensePlateNumber; }
			set { this._LicensePlateNumber = value; }
		}
		#endregion

		/// <summary>
		/// Assigns through the setters so a new instance reads "" rather than null; a caller can
		/// still set null later, since no setter rejects it.
		/// </summary>
		public StopObject()
		{
			//Clear The Properties
			this.StopIssueType = "";
			this.StopIssueTypeDescription = "";
			this.StopIssueDate = "";
			this.StopClearDate = "";
			this.VehicleNumber = "";
			this.IdentificationNumber = "";
			this.CustomerNumber = "";
			this.LicensePlateNumber = "";
		}
	}
}
