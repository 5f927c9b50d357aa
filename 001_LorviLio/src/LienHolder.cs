/*
 * Maps rows of the LienHolders table to LienHolder objects, following the same pattern as Letter:
 * the constructor's PeldaLinHelper runs every query. Find turns the name, place and vehicle fields
 * into a WHERE clause through Main.BuildSQLStatement, then reloads each matching id through
 * getLienHolder. AddNew assigns a GUID id and inserts the row, and Update and Delete act on that
 * id afterwards. getAllLienHolders lists the active rows ordered by Number. A failed command
 * throws the exception from the helper's LastDataError.
 */
using System;
using System.Data;
using System.Linq;

namespace LorviLio
{
	public class LienHolder
	{
		/// <summary>
		/// Helper passed on to every LienHolder that getLienHolder builds.
		/// </summary>
		private PeldaLin.PeldaLinHelper data;
		/// <summary>
		/// Row key, empty until AddNew or getLienHolder sets it. Update and Delete target the row
		/// with this id.
		/// </summary>
		private string strUID = "";
		private string vehicleIDValue;
		/// <summary>
		/// Ordering number. New objects start at 1, getAllLienHolders sorts by it, and it is
		/// written into SQL unquoted as a plain integer.
		/// </summary>
		private int numberValue;
		private string firstNameValue;
		private string lastNameValue;
		private string address1Value;
		private string address2Value;
		private string cityValue;
		private string stateValue;
		private string zipValue;
		private bool activeValue;
		private string locationIDValue;
		public string id
		{
			get
			{
				return strUID;
			}
		}
		public string VehicleID
		{
			get
			{
				return this.vehicleIDValue;
			}
			set
			{
				this.vehicleIDValue = value;
			}
		}
		public int Number
		{
			get
			{
				return this.numberValue;
			}
			set
			{
				this.numberValue = value;
			}
		}
		public string FirstName
		{
			get
			{
				return this.firstNameValue;
			}
			set
			{
				this.firstNameValue = value;
			}
		}
		public string LastName
		{
			get
			{
				return this.lastNameValue;
			}
			set
			{
				this.lastNameValue = value;
			}
		}
		public string Address1
		{
			get
			{
				return this.address1Value;
			}
			set
			{
				this.address1Value = value;
			}
		}
		public string Address2
		{
			get
			{
				return this.address2Value;
			}
			set
			{
				this.address2Value = value;
			}
		}
		public string City
		{
			get
			{
				return this.cityValue;
			}
			set
			{
				this.cityValue = value;
			}
		}
		public string State
		{
			get
			{
				return this.stateValue;
			}
			set
			{
				this.stateValue = value;
			}
		}
		public string Zip
		{
			get
			{
				return this.zipValue;
			}
			set
			{
				this.zipValue = value;
			}
		}
		public bool Active
		{
			get
			{
				return this.activeValue;
			}
			set
			{
				this.activeValue = value;
			}
		}
		public string LocationID
		{
			get
			{
				return this.locationIDValue;
			}
			set
			{
				this.locationIDValue = value;
			}
		}
		/// <summary>
		/// Starts at 1, so an unset value (0) makes Find skip the ORDER BY.
		/// </summary>
		public enum Direction
		{
			Ascending = 1,
			Descending
		}
		/// <summary>
		/// Empty strings make a fresh object usable as a search template. LocationID stays null.
		/// </summary>
		public LienHolder(PeldaLin.PeldaLinHelper dataObject)
		{
			this.data = dataObject;
			this.VehicleID = "";
			this.Number = 1;
			this.FirstName = "";
			this.LastName = "";
			this.Address1 = "";
			this.Address2 = "";
			this.City = "";
			this.State = "";
			this.Zip = "";
			this.Active = true;
		}
		/// <summary>
		/// The shorter overloads default to no ordering, ascending, active rows only and a limit of
		/// 100. Find(int) changes only the limit.
		/// </summary>
		public LienHolder[] Find()
		{
			return this.Find("");
		}
		public LienHolder[] Find(string OrderBy)
		{
			return this.Find(OrderBy, LienHolder.Direction.Ascending);
		}
		public LienHolder[] Find(string OrderBy, LienHolder.Direction Direction)
		{
			return this.Find(OrderBy, Direction, false);
		}
		public LienHolder[] Find(string OrderBy, LienHolder.Direction Direction, bool IncludeInactive)
		{
			return this.Find(OrderBy, Direction, IncludeInactive, 100);
		}
		public LienHolder[] Find(int TopN)
		{
			return this.Find("", LienHolder.Direction.Ascending, false, TopN);
		}
		/// <summary>
		/// Builds a SELECT TOP query from the filter fields, then loads each hit in full with
		/// getLienHolder, one extra query per row.
		/// </summary>
		public LienHolder[] Find(string OrderBy, LienHolder.Direction Direction, bool IncludeInactive, int TopN)
		{
			LienHolder[] lienHolders;
			try
			{
				// A limit of 0 is treated as TOP 1000000000, that is, effectively unlimited.
				if (TopN == 0)
				{
					TopN = 1000000000;
				}
				lienHolders = new LienHolder[0];
				string query = "";
				// Filters on VehicleID, first and last name, city, state and zip. Number and the
				// address lines are not searched.
				query = query + Main.BuildSQLStatement(this.data.LoginInfo.DatabaseType, "VehicleID", this.VehicleID, Main.DataType.oString);
				query += Main.BuildSQLStatement(this.data.LoginInfo.DatabaseType, "FirstName", this.FirstName, Main.DataType.oString);
				query += Main.BuildSQLStatement(this.data.LoginInfo.DatabaseType, "LastName", this.LastName, Main.DataType.oString);
				query += Main.BuildSQLStatement(this.data.LoginInfo.DatabaseType, "City", this.City, Main.DataType.oString);
				query += Main.BuildSQLStatement(this.data.LoginInfo.DatabaseType, "State", this.State, Main.DataType.oString);
				query += Main.BuildSQLStatement(this.data.LoginInfo.DatabaseType, "Zip", this.Zip, Main.DataType.oString);
				// Leaving inactive rows out is what hides rows soft-deleted by Delete().
				if (!IncludeInactive)
				{
					query += Main.BuildSQLStatement(this.data.LoginInfo.DatabaseType, "Active", 1, Main.DataType.oNumber);
				}
				// Without filter text the query has no WHERE keyword.
				if (!string.IsNullOrEmpty(query))
				{
					query = "SELECT TOP " + TopN + " * FROM LienHolders WHERE " + query;
				}
				else
				{
					query = "SELECT TOP " + TopN + " * FROM LienHolders " + query;
				}
				// Cuts from one character before the last AND onward, so text ending "X AND " ends
				// at "X". The search is case-sensitive and applies to the whole query.
				if (query.IndexOf("AND") != -1)
				{
					query = query.Substring(0, query.LastIndexOf("AND") - 1);
				}
				// OrderBy is inserted as raw SQL, so it is used only when IsSafeOrderBy accepts
				// every character. Otherwise ordering is dropped without an error.
				if (!string.IsNullOrEmpty(OrderBy) && LienHolder.IsSafeOrderBy(OrderBy))
				{
					if (Direction == LienHolder.Direction.Ascending)
					{
						query = query + " ORDER BY " + OrderBy + " ASC";
					}
					else
					{
						if (Direction == LienHolder.Direction.Descending)
						{
							query = query + " ORDER BY " + OrderBy + " DESC";
						}
					}
				}
				DataSet dataSet = this.data.ExecuteDataset(this.data.GetConnectionString(), query);
				// An entry is null if its row is gone by the time getLienHolder reads it.
				if (dataSet.Tables[0].Rows.Count > 0)
				{
					Array.Resize<LienHolder>(ref lienHolders, dataSet.Tables[0].Rows.Count);
					for (int i = 0; i < dataSet.Tables[0].Rows.Count; i++)
					{
						lienHolders[i] = this.getLienHolder(dataSet.Tables[0].Rows[i]["id"].ToString());
					}
				}
			}
			catch (Exception ex)
			{
				throw ex;
			}
			return lienHolders;
		}
		/// <summary>
		/// Allows only letters, digits, underscore, comma, space, period and square brackets, so
		/// "LastName, FirstName" passes and "LastName--" fails.
		/// </summary>
		private static bool IsSafeOrderBy(string orderBy)
		{
			return orderBy.All(ch => char.IsLetterOrDigit(ch) || ch == '_' || ch == ',' || ch == ' ' || ch == '.' || ch == '[' || ch == ']');
		}
		public void AddNew()
		{
			try
			{
				// The new id stays on the object even if the insert below fails.
				this.strUID = Guid.NewGuid().ToString();
				// Text values pass through Main.rq. Number is written as a bare integer.
				string query = "INSERT INTO LienHolders (id,VehicleID,Number,FirstName,LastName,Address1,Address2,City,State,Zip,LocationID)VALUES ('" + Main.rq(this.strUID) + "','" + Main.rq(this.VehicleID) + "'," + this.Number + ",'" + Main.rq(this.FirstName) + "','" + Main.rq(this.LastName) + "','" + Main.rq(this.Address1) + "','" + Main.rq(this.Address2) + "','" + Main.rq(this.City) + "','" + Main.rq(this.State) + "','" + Main.rq(this.Zip) + "','" + Main.rq(this.LocationID) + "')";
				// A false return means the command failed, and LastDataError provides the
				// exception.
				if (!this.data.ExecuteNonQuery(this.data.GetConnectionString(), query))
				{
					throw this.data.LastDataError.GetException();
				}
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}
		public void Update()
		{
			try
			{
				// Rewrites every stored column of the row whose id is strUID, with Active
				// converted by Main.CBoolToInt.
				string query = "UPDATE LienHolders SET VehicleID = '" + Main.rq(this.VehicleID) + "',Number = " + this.Number + ",FirstName = '" + Main.rq(this.FirstName) + "',LastName = '" + Main.rq(this.LastName) + "',Address1 = '" + Main.rq(this.Address1) + "',Address2 = '" + Main.rq(this.Address2) + "',City = '" + Main.rq(this.City) + "',State = '" + Main.rq(this.State) + "',Zip = '" + Main.rq(this.Zip) + "',LocationID = '" + Main.rq(this.LocationID) + "',Active = " + Main.CBoolToInt(this.Active) + " WHERE id = '" + Main.rq(this.strUID) + "'";
				if (!this.data.ExecuteNonQuery(this.data.GetConnectionString(), query))
				{
					throw this.data.LastDataError.GetException();
				}
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}
		public void Delete()
		{
			this.Delete(false);
		}
		/// <summary>
		/// false (the default) sets Active to 0, so Find and getAllLienHolders stop returning the
		/// row while getLienHolder still loads it. true removes the row.
		/// </summary>
		public void Delete(bool makePermanant)
		{
			try
			{
				string query = "";
				if (makePermanant)
				{
					query = "DELETE FROM LienHolders WHERE id = '" + Main.rq(this.strUID) + "'";
				}
				else
				{
					query = "UPDATE LienHolders SET Active = 0 WHERE id = '" + Main.rq(this.strUID) + "'";
				}
				if (!this.data.ExecuteNonQuery(this.data.GetConnectionString(), query))
				{
					throw this.data.LastDataError.GetException();
				}
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}
		/// <summary>
		/// Reads one row by id into a new LienHolder. Returns null if no row has that id.
		/// </summary>
		public LienHolder getLienHolder(string id)
		{
			try
			{
				DataSet dataSet;
				string query = "SELECT * FROM LienHolders WHERE id = '" + Main.rq(id) + "'";
				dataSet = this.data.ExecuteDataset(this.data.GetConnectionString(), query);
				if (dataSet.Tables[0].Rows.Count > 0)
				{
					LienHolder lienHolder = new LienHolder(this.data);
					lienHolder.strUID = dataSet.Tables[0].Rows[0]["id"].ToString();
					// Convert.ToInt32 accepts any numeric column type. The text columns use
					// ToString, which turns a NULL into an empty string.
					lienHolder.Number = Convert.ToInt32(dataSet.Tables[0].Rows[0]["Number"]);
					lienHolder.VehicleID = dataSet.Tables[0].Rows[0]["VehicleID"].ToString();
					lienHolder.FirstName = dataSet.Tables[0].Rows[0]["FirstName"].ToString();
					lienHolder.LastName = dataSet.Tables[0].Rows[0]["LastName"].ToString();
					lienHolder.Address1 = dataSet.Tables[0].Rows[0]["Address1"].ToString();
					lienHolder.Address2 = dataSet.Tables[0].Rows[0]["Address2"].ToString();
					lienHolder.City = dataSet.Tables[0].Rows[0]["City"].ToString();
					lienHolder.State = dataSet.Tables[0].Rows[0]["State"].ToString();
					lienHolder.Zip = dataSet.Tables[0].Rows[0]["Zip"].ToString();
					lienHolder.LocationID = dataSet.Tables[0].Rows[0]["LocationID"].ToString();
					// Active is read through Main.CIntToBool, the counterpart of the CBoolToInt
					// used when saving.
					lienHolder.Active = Main.CIntToBool(dataSet.Tables[0].Rows[0]["Active"]);
					return lienHolder;
				}
			}
			catch (Exception ex)
			{
				throw ex;
			}
			return null;
		}
		/// <summary>
		/// Returns all active rows across every vehicle, sorted by Number, without using this
		/// object's filter fields or a row limit.
		/// </summary>
		public LienHolder[] getAllLienHolders()
		{
			try
			{
				LienHolder[] lienHolders = new LienHolder[0];
				DataSet dataSet;
				string query = "SELECT * FROM LienHolders WHERE Active = 1 ORDER BY Number";
				dataSet = this.data.ExecuteDataset(this.data.GetConnectionString(), query);
				if (dataSet.Tables[0].Rows.Count > 0)
				{
					Array.Resize<LienHolder>(ref lienHolders, dataSet.Tables[0].Rows.Count);
					for (int i = 0; i < dataSet.Tables[0].Rows.Count; i++)
					{
						lienHolders[i] = this.getLienHolder(dataSet.Tables[0].Rows[i]["id"].ToString());
					}
				}
				return lienHolders;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}
	}
}
