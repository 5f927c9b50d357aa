/*
 * Maps rows of the Vehicles table to objects and back, building every SQL statement as a string
 * and running it through the shared PeldaLin helper held in data. An instance does two jobs: it
 * carries one vehicle's values, and its properties act as search criteria when Find is called on
 * it. AddNew and getVehicle are the only places that set the id, and Update and Delete then use
 * that id to target a row. Find, getAllVehicles and getAllVehiclesNotMailed query only for ids and
 * call getVehicle once per id. getVehicle loads the row, then fills in the vehicle's owners,
 * lienholders and letters.
 */
using System;
using System.Data;
using System.Data.Odbc;
using System.Data.SqlClient;
using System.Globalization;

namespace LorviLio
{
	/// <summary>
	/// Summary description for Vehicle.
	/// </summary>
	public class Vehicle
	{
		/// <summary>
		/// Values start at 1. The constructor sets NotDeleted, and no method in this class reads or
		/// changes Deleted or deletedDate.
		/// </summary>
		public enum DeletedCodes
		{
			Unknown = 1,
			NotDeleted = 2,
			Deleted = 3
		};

		/// <summary>
		/// Values start at 1, so an unset Direction (0) matches neither case in Find's switch, and
		/// no ORDER BY is added.
		/// </summary>
		public enum Direction
		{
			Ascending = 1,
			Descending = 2
		};

		// ---------------------------------------------
		private PeldaLin.PeldaLinHelper data;
		// ---------------------------------------------
		
		private string					strUID = "";
		/// <summary>
		/// Has no setter. AddNew sets it to a new GUID and getVehicle copies it from the row, and
		/// it is the key that Update and Delete match on.
		/// </summary>
		public string id
		{
			get {return strUID;}
		}

		private DateTime				objDateAdded;
		public DateTime dateAdded
		{
			get {return objDateAdded;}
			set {objDateAdded = value;}
		}

		private string					strVIN;
		public string VIN
		{
			get {return strVIN;}
			set {strVIN = value;}
		}

		private string					strYear;
		public string Year
		{
			get {return strYear;}
			set {strYear = value;}
		}

		private string					strMake;
		public string Make
		{
			get {return strMake;}
			set {strMake = value;}
		}

		private string					strModel;
		public string Model 
		{
			get {return strModel;}
			set {strModel = value;}
		}

		private string					strTowedFrom;
		public string TowedFrom 
		{
			get {return strTowedFrom;}
			set {strTowedFrom = value;}
		}

		private string					strAuctionLocation;
		public string AuctionLocation 
		{
			get {return strAuctionLocation;}
			set {strAuctionLocation = value;}
		}

		private DateTime				objAuctionDate;
		public DateTime AuctionDate
		{
			get {return objAuctionDate;}
			set {objAuctionDate = value;}
		}

		/// <summary>
		/// On write only TimeOfDay is used, so the date part of this value is never stored.
		/// </summary>
		private DateTime				objAuctionTime;
		public DateTime AuctionTime
		{
			get {return objAuctionTime;}
			set {objAuctionTime = value;}
		}

		private DateTime				objPickedUp;
		public DateTime datePickedUp
		{
			get {return objPickedUp;}
			set {objPickedUp = value;}
		}

		private double					strTowCharge;
		public double TowCharge 
		{
			get {return strTowCharge;}
			set {strTowCharge = value;}
		}

		private double					strStorageFee;
		public double StorageFee 
		{
			get {return strStorageFee;}
			set {strStorageFee = value;}
		}

		private double					strAdminFee;
		public double AdminFee 
		{
			get {return strAdminFee;}
			set {strAdminFee = value;}
		}

		private double					strRecoveryFee;
		public double RecoveryFee 
		{
			get {return strRecoveryFee;}
			set {strRecoveryFee = value;}
		}

		private bool					objActive;
		public bool Active 
		{
			get {return objActive;}
			set {objActive = value;}
		}

		/// <summary>
		/// Serves only as a Find filter, sent to BuildSQLStatement as a DateTime criterion. It is
		/// kept apart from dateAdded and is never written by AddNew or Update.
		/// </summary>
		private string					strsearchDateAdded;
		public string searchDateAdded 
		{
			get {return strsearchDateAdded;}
			set {strsearchDateAdded = value;}
		}

		private string					strsearchDatePickedUp;
		public string searchDatePickedUp 
		{
			get {return strsearchDatePickedUp;}
			set {strsearchDatePickedUp = value;}
		}

		private string					strsearchAuctionDate;
		public string searchAuctionDate 
		{
			get {return strsearchAuctionDate;}
			set {strsearchAuctionDate = value;}
		}

		// Members
		private Owner[]					arrOwners;
		/// <summary>
		/// Null on a new instance. Only getVehicle fills owners, lienholders and letters.
		/// </summary>
		public Owner[] owners
		{
			get {return arrOwners;}
			set {arrOwners = value;}
		}

		private LienHolder[]			arrLienholders;
		public LienHolder[] lienholders 
		{
			get {return arrLienholders;}
			set {arrLienholders = value;}
		}

		private Letter[]				arrLetters;
		public Letter[] letters 
		{
			get {return arrLetters;}
			set {arrLetters = value;}
		}

		private string					strLocationNumber;
		/// <summary>
		/// Backed by strLocationNumber, but read from and written to the LocationID column.
		/// </summary>
		public string LocationID 
		{
			get {return strLocationNumber;}
			set {strLocationNumber = value;}
		}

		private bool					objLookup;
		public bool LookedUp
		{
			get {return objLookup;}
			set {objLookup = value;}
		}
		
		private DeletedCodes			enumDeleted;
		public DeletedCodes Deleted 
		{
			get {return enumDeleted;}
			set {enumDeleted = value;}
		}

		private DateTime				objDeletedDate;
		public DateTime deletedDate 
		{
			get {return objDeletedDate;}
			set {objDeletedDate = value;}
		}

		//-----------------------			
		public Vehicle(PeldaLin.PeldaLinHelper dataObject)
		{
			// Every vehicle that getVehicle builds is handed this same helper, so they all share
			// one connection setup.
			data = dataObject;
			VIN = "";
			dateAdded = DateTime.Now;
			VIN = "";
			Year = "";
			Make = "";
			Model = "";
			datePickedUp = DateTime.Now;
			Active = true;
			LookedUp = false;
			Deleted = DeletedCodes.NotDeleted;

			owners = null;
			lienholders = null;
			letters = null;
		}

		// ----------
		public Vehicle [] Find()
		{
			// Each shorter overload fills in a default: no sort column, ascending order, active
			// rows only, and at most 100 rows.
			return Find("");
		}

		public Vehicle [] Find(string OrderBy)
		{
			return Find(OrderBy, Direction.Ascending);
		}

		public Vehicle [] Find(string OrderBy, Direction Direction)
		{
			return Find(OrderBy, Direction, false);
		}

		public Vehicle [] Find(string OrderBy, Direction Direction, bool IncludeInactive)
		{
			return Find(OrderBy, Direction, IncludeInactive, 100);
		}

		public Vehicle[] Find(int TopN)
		{
			return Find("", Direction.Ascending, false, TopN);
		}

		public Vehicle[] Find(string OrderBy, Direction Direction, bool IncludeInactive, int TopN)
		{
			try 
			{
				// "*************** class [Vehicle] - [Find] ***************"
				if (TopN == 0)
					TopN = 1000000000;

				Vehicle[] objVehicles = new Vehicle[0];
				string strSQLStatement = "";

				// The filter values are this instance's own properties, so a caller sets VIN,
				// Make, search dates and so on before calling Find. Each criterion's text is
				// appended in this order.
				strSQLStatement = strSQLStatement + Main.BuildSQLStatement(data.LoginInfo.DatabaseType, "DateAdded", searchDateAdded, Main.DataType.oDateTime);
				strSQLStatement = strSQLStatement + Main.BuildSQLStatement(data.LoginInfo.DatabaseType, "AuctionDate", searchAuctionDate, Main.DataType.oDateTime);
				strSQLStatement = strSQLStatement + Main.BuildSQLStatement(data.LoginInfo.DatabaseType, "VIN", VIN, Main.DataType.oString);
				strSQLStatement = strSQLStatement + Main.BuildSQLStatement(data.LoginInfo.DatabaseType, "Year", Year, Main.DataType.oString);
				strSQLStatement = strSQLStatement + Main.BuildSQLStatement(data.LoginInfo.DatabaseType, "Make", Make, Main.DataType.oString);
				strSQLStatement = strSQLStatement + Main.BuildSQLStatement(data.LoginInfo.DatabaseType, "Model", Model, Main.DataType.oString);
				strSQLStatement = strSQLStatement + Main.BuildSQLStatement(data.LoginInfo.DatabaseType, "PickupDate", searchDatePickedUp, Main.DataType.oDateTime);

				if (!IncludeInactive)
				{
					// Skipping this filter is the only way Find returns rows that Delete() has
					// marked inactive.
					strSQLStatement = strSQLStatement + Main.BuildSQLStatement(data.LoginInfo.DatabaseType, "Active", 1, Main.DataType.oNumber);
				}

				// WHERE is added only when at least one criterion produced text.
				if (!String.IsNullOrEmpty(strSQLStatement))
				{
					strSQLStatement = "SELECT TOP " + TopN + " * FROM Vehicles WHERE " + strSQLStatement;
				}
				else
				{
					strSQLStatement = "SELECT TOP " + TopN + " * FROM Vehicles " + strSQLStatement;
				}  
  
				// If "AND" appears anywhere, everything from one character before its last
				// occurrence is dropped. For example, "... WHERE a = 1 AND " becomes "... WHERE a
				// = 1". This trim must run before ORDER BY is appended, or the sort clause could
				// be cut off.
				if (strSQLStatement.IndexOf("AND") != -1)
					strSQLStatement = strSQLStatement.Substring(0, strSQLStatement.LastIndexOf("AND")-1); 
  
				if (!String.IsNullOrEmpty(OrderBy))
				{
					// OrderBy is pasted straight into the SQL, so it is accepted only when it
					// matches a real Vehicles column. Otherwise an ArgumentException is thrown
					// before any query runs.
					if (!IsVehicleColumn(OrderBy))
						throw new ArgumentException("Unknown sort column: " + OrderBy, "OrderBy");

					switch(Direction)
					{
						case LorviLio.Vehicle.Direction.Ascending:
							strSQLStatement = strSQLStatement + " ORDER BY " + OrderBy + " ASC";
							break;
						case LorviLio.Vehicle.Direction.Descending:
							strSQLStatement = strSQLStatement + " ORDER BY " + OrderBy + " DESC";
							break;
					}
				}

				// Only each row's id is used here, so a result of N rows costs one more query per
				// vehicle, plus that vehicle's owner, lienholder and letter lookups.
				DataSet	Dataset = data.ExecuteDataset(data.GetConnectionString(), strSQLStatement);

				if (Dataset.Tables[0].Rows.Count > 0)
				{
					// With no rows the array stays at length 0, so callers get an empty array,
					// never null.
					Array.Resize<Vehicle>(ref objVehicles, Dataset.Tables[0].Rows.Count);
					for (int iLoop = 0;iLoop<Dataset.Tables[0].Rows.Count;iLoop++)
					{
						objVehicles[iLoop] = this.getVehicle(Dataset.Tables[0].Rows[iLoop]["id"].ToString());
					}
				}

				return objVehicles;

			}
			catch (Exception ex) 
			{
				throw ex;
			}			

		}		

		// ----------			
		public void AddNew()
		{
			try 
			{
				// "*************** class [Vehicle] - [AddNew] ***************"
				strUID = System.Guid.NewGuid().ToString();

				// Fees use the invariant culture, so 12.5 is always written as "12.5" whatever the
				// thread culture. AuctionDate.Date drops the time, and AuctionTime.TimeOfDay
				// writes a time such as "14:30:00". LookedUp is written unquoted, as an integer
				// from CBoolToInt.
				string strSQLStatement = "INSERT INTO Vehicles (id,VIN,Year,Make,Model,PickupDate,LocationID,TowedFrom,AuctionLocation,AuctionDate,AuctionTime,TowCharge,StorageFee,AdminFee,RecoveryFee,LookedUp)" 
										+"VALUES ('" +  Main.rq(strUID)  +"','"  
										+Main.rq(VIN)  +"','" +  Main.rq(Year)  +"','" 
										+Main.rq(Make)  +"','" +  Main.rq(Model)  +"','" +  Main.GetValidDateFromDate(datePickedUp)  +"','"+ Main.rq(LocationID) +"','" 
										+Main.rq(TowedFrom)  +"','" +  Main.rq(AuctionLocation)  +"','" +  Main.GetValidDateFromDate(AuctionDate.Date)  +"','" 
										+AuctionTime.TimeOfDay  +"','" +  TowCharge.ToString(CultureInfo.InvariantCulture)  +"','" +  StorageFee.ToString(CultureInfo.InvariantCulture)  +"','" +  AdminFee.ToString(CultureInfo.InvariantCulture) 
										+"','" +  RecoveryFee.ToString(CultureInfo.InvariantCulture) +"'," +  Main.CBoolToInt(LookedUp)+ ")" ;

				bool bQryStatus = data.ExecuteNonQuery(data.GetConnectionString(), strSQLStatement);
				
				if (!bQryStatus)
				{
					// The helper signals failure by returning false, so the stored error is turned
					// into an exception here.
					throw data.LastDataError.GetException();
				}

			}
				
			catch (Exception ex)
			{
				throw ex;
			}
		}
			
		// ----------			
		public void Update()
		{
			try 
			{
				// "*************** class [Vehicle] - [Update] ***************"

				string strSQLStatement = "UPDATE Vehicles SET VIN = '"+ Main.rq(VIN)
										+"',Year = '" +  Main.rq(Year) +"',Make = '" + Main.rq(Make) 
										+"',Model = '" + Main.rq(Model) +"',PickupDate = '" + Main.GetValidDateFromDate(datePickedUp) + "',LocationID = '"+ Main.rq(LocationID)
										+"',TowedFrom = '" + Main.rq(TowedFrom) +"',AuctionLocation = '" + Main.rq(AuctionLocation) + "',AuctionDate = '" + Main.GetValidDateFromDate(AuctionDate.Date) 
										+"',AuctionTime = '" + AuctionTime.TimeOfDay + "',TowCharge = '" +  TowCharge.ToString(CultureInfo.InvariantCulture) +"',StorageFee = '" + StorageFee.ToString(CultureInfo.InvariantCulture) + "',AdminFee = '" + AdminFee.ToString(CultureInfo.InvariantCulture)
										+"',RecoveryFee = '" + RecoveryFee.ToString(CultureInfo.InvariantCulture) +"',LookedUp = " +  Main.CBoolToInt(LookedUp) +",Active = "+ Main.CBoolToInt(Active);

				strSQLStatement = strSQLStatement + " WHERE id = '" + Main.rq(strUID) + "'"; 

				bool bQryStatus = data.ExecuteNonQuery(data.GetConnectionString(), strSQLStatement);

				if (!bQryStatus)
				{
					throw data.LastDataError.GetException();
				}
							
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}
			
		// ----------			
		public void Delete()
		{
			// With no argument the delete is soft: the row is kept and only marked inactive.
			Delete(false);
		} 
            
		public void Delete(bool makePermanant)
		{
			try 
			{
				// "*************** class [Vehicle] - [Delete] ***************"
				string strSQLStatement = "";

				// A permanent delete removes the row. Otherwise only Active is set to 0, so
				// getVehicle can still load the vehicle, but getAllVehicles and Find without
				// IncludeInactive skip it.
				if(makePermanant)
					strSQLStatement = "DELETE FROM Vehicles WHERE id = '" + Main.rq(strUID) + "'"; 
				else
					strSQLStatement = "UPDATE Vehicles SET Active = 0 WHERE id = '" + Main.rq(strUID) + "'"; 

				bool bQryStatus = data.ExecuteNonQuery(data.GetConnectionString(), strSQLStatement);

				if (!bQryStatus)
				{
					throw data.LastDataError.GetException();
				}
					
			}
			catch (Exception ex)
			{
				throw ex;
			}

		}

		private bool IsVehicleColumn(string name)
		{
			// "1 = 0" returns no rows but does return the table's columns, so the name is checked
			// against the real schema. This query runs on every sorted Find.
			DataSet schema = data.ExecuteDataset(data.GetConnectionString(), "SELECT * FROM Vehicles WHERE 1 = 0");
			return schema != null && schema.Tables.Count > 0 && schema.Tables[0].Columns.Contains(name);
		}

		public Vehicle getVehicle(string id) 
		{
			try 
			{
				// "*************** class [Vehicle] - [getVehicle] ***************"
					
				DataSet	vehicleDataset;
					
				string strSQLStatement = "SELECT * FROM Vehicles WHERE id = '" + Main.rq(id) + "'";
				vehicleDataset = data.ExecuteDataset(data.GetConnectionString(), strSQLStatement);

				// An id with no matching row returns null rather than throwing.
				if (vehicleDataset.Tables[0].Rows.Count > 0)
				{
					// The loaded values go into a new instance, so the vehicle this is called on
					// stays unchanged.
					Vehicle objVehicle = new Vehicle(data);

					objVehicle.strUID = vehicleDataset.Tables[0].Rows[0]["id"].ToString();
					// These direct casts throw InvalidCastException if DateAdded, PickupDate or
					// AuctionDate holds DBNull.
					objVehicle.dateAdded = (DateTime) vehicleDataset.Tables[0].Rows[0]["DateAdded"];
					objVehicle.VIN = vehicleDataset.Tables[0].Rows[0]["VIN"].ToString();
					objVehicle.Year = vehicleDataset.Tables[0].Rows[0]["Year"].ToString();
					objVehicle.Make = vehicleDataset.Tables[0].Rows[0]["Make"].ToString();
					objVehicle.Model = vehicleDataset.Tables[0].Rows[0]["Model"].ToString();
					objVehicle.datePickedUp = (DateTime) vehicleDataset.Tables[0].Rows[0]["PickupDate"];
					objVehicle.LocationID = vehicleDataset.Tables[0].Rows[0]["LocationID"].ToString();
					objVehicle.TowedFrom = vehicleDataset.Tables[0].Rows[0]["TowedFrom"].ToString();
					objVehicle.AuctionLocation = vehicleDataset.Tables[0].Rows[0]["AuctionLocation"].ToString();
					objVehicle.AuctionDate = (DateTime) vehicleDataset.Tables[0].Rows[0]["AuctionDate"];
					// The value is parsed back from text. A time-only string such as "14:30:00"
					// becomes 14:30 on the current date, matching how AddNew and Update store only
					// the time.
					objVehicle.AuctionTime = Convert.ToDateTime(vehicleDataset.Tables[0].Rows[0]["AuctionTime"].ToString());
					objVehicle.TowCharge = Convert.ToDouble(vehicleDataset.Tables[0].Rows[0]["TowCharge"].ToString());
					objVehicle.StorageFee = Convert.ToDouble(vehicleDataset.Tables[0].Rows[0]["StorageFee"].ToString());
					objVehicle.AdminFee = Convert.ToDouble(vehicleDataset.Tables[0].Rows[0]["AdminFee"].ToString());
					objVehicle.RecoveryFee = Convert.ToDouble(vehicleDataset.Tables[0].Rows[0]["RecoveryFee"].ToString());
					// Reads both flags through CIntToBool, the inverse of the CBoolToInt used when
					// writing them.
					objVehicle.LookedUp = Main.CIntToBool(vehicleDataset.Tables[0].Rows[0]["LookedUp"]);
					objVehicle.Active = Main.CIntToBool(vehicleDataset.Tables[0].Rows[0]["Active"]);
		
					// Each child list comes from a probe object whose vehicle id is set before
					// calling its Find. Owners and lienholders are sorted by Number, while letters
					// come back in their Find's default order.
					Owner objOwner = new Owner(data);
					Owner[] objOwners = new Owner[0];
					objOwner.VehicleID = objVehicle.strUID;
					objOwners = objOwner.Find("Number");
					objVehicle.owners = objOwners;

					LienHolder objLienHolder = new LienHolder(data);
					LienHolder[] objLienHolders = new LienHolder[0];
					objLienHolder.VehicleID = objVehicle.strUID;
					objLienHolders = objLienHolder.Find("Number");
					objVehicle.lienholders = objLienHolders;

					Letter objLetter = new Letter(data);
					Letter[] objLetters = new Letter[0];
					objLetter.vehicleID = objVehicle.strUID;
					objLetters = objLetter.Find();
					
					objVehicle.letters = objLetters;

					return objVehicle;
				}
				else
				{
					return null;
				}
			}
			catch (Exception ex) 
			{
				throw ex;
			}

		}

		public Vehicle[] getAllVehicles()
		{
			try 
			{
				Vehicle[] objVehicles = new Vehicle[0];
				
				DataSet Dataset;
				// Returns every active row with no row limit, and ignores the search properties
				// that Find uses.
				string strSQLStatement = "SELECT * FROM Vehicles WHERE Active = 1";
				Dataset = data.ExecuteDataset(data.GetConnectionString(), strSQLStatement);

				if (Dataset.Tables[0].Rows.Count > 0)
				{
					Array.Resize<Vehicle>(ref objVehicles, Dataset.Tables[0].Rows.Count);
					for (int iLoop = 0;iLoop<Dataset.Tables[0].Rows.Count;iLoop++)
					{
						objVehicles[iLoop] = this.getVehicle(Dataset.Tables[0].Rows[iLoop]["id"].ToString());
					}
				}

				return objVehicles;
			}
			catch (Exception ex) 
			{
				throw ex;
			}				
		}

		public Vehicle[] getAllVehiclesNotMailed()
		{
			try 
			{
				Vehicle[] objVehicles = new Vehicle[0];
				
				DataSet Dataset;
				// The inner join leaves out vehicles that have no letters. DISTINCT makes sure a
				// vehicle with several matching letters appears only once.
				string strSQLStatement = "SELECT DISTINCT Vehicles.id FROM Vehicles INNER JOIN Letters ON Letters.VehicleID = Vehicles.id WHERE Vehicles.Active = 1 AND Letters.Mailed != 2";
				Dataset = data.ExecuteDataset(data.GetConnectionString(), strSQLStatement);

				if (Dataset.Tables[0].Rows.Count > 0)
				{
					Array.Resize<Vehicle>(ref objVehicles, Dataset.Tables[0].Rows.Count);
					for (int iLoop = 0;iLoop<Dataset.Tables[0].Rows.Count;iLoop++)
					{
						objVehicles[iLoop] = this.getVehicle(Dataset.Tables[0].Rows[iLoop]["id"].ToString());
					}
				}

				return objVehicles;
			}
			catch (Exception ex) 
			{
				throw ex;
			}				
		}
	}
}
