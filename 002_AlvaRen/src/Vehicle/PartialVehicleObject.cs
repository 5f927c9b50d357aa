/*
 * Holds a subset of vehicle details as seven string properties over private fields, with a
 * constructor that sets each one to an empty string; the class extends AlvaRen.Objects.BaseObject.
 */
namespace AlvaRen.Vehicle
{
	public class PartialVehicleObject : AlvaRen.Objects.BaseObject
	{
		#region Properties
		private string _IdentificationNumber;
		public string IdentificationNumber
		{
			get { return this._IdentificationNumber; }
			set { this._IdentificationNumber = value; }
		}

		private string _BodyCode;
		public string BodyCode
		{
			get { return this._BodyCode; }
			set { this._BodyCode = value; }
		}

		/// <summary>
		/// Kept as a string like the others, so no numeric range or length is checked.
		/// </summary>
		private string _YearMake;
		public string YearMake
		{
			get { return this._YearMake; }
			set { this._YearMake = value; }
		}

		private string _MakeCode;
		public string MakeCode
		{
			get { return this._MakeCode; }
			set { this._MakeCode = value; }
		}

		private string _MakeCodeDescription;
		public string MakeCodeDescription
		{
			get { return this._MakeCodeDescription; }
			set { this._MakeCodeDescription = value; }
		}

		private string _TitleNumber;
		public string TitleNumber
		{
			get { return this._TitleNumber; }
			set { this._TitleNumber = value; }
		}

		private string _LicensePlateNumber;
		public string LicensePlateNumber
		{
			get { return this._LicensePlateNumber; }
			set { this._LicensePlateNumber = value; }
		}
		#endregion

		/// <summary>
		/// The base constructor runs before this body, so these empty-string assignments follow any
		/// base setup, and the seven properties read "" rather than null until a caller assigns
		/// otherwise.
		/// </summary>
		public PartialVehicleObject()
		{
			//Clear The Properties
			this.IdentificationNumber = "";
			this.BodyCode = "";
			this.YearMake = "";
			this.MakeCode = "";
			this.MakeCodeDescription = "";
			this.TitleNumber = "";
			this.LicensePlateNumber = "";
		}
	}
}
