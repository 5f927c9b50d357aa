/*
 * Maps rows of the Letters table to Letter objects and back, using the PeldaLinHelper passed to
 * the constructor for every query. A Letter also serves as a search template: callers set its
 * fields, Find passes them to Main.BuildSQLStatement to build a WHERE clause, and then each
 * matching id is loaded with getLetter. AddNew gives the object a new GUID id and inserts it.
 * Update and Delete act on the row whose id was set by AddNew or getLetter. A failed command
 * surfaces as the exception held in the helper's LastDataError.
 */
using System;
using System.Data;
using System.Linq;

namespace LorviLio
{
	public class Letter
	{
		/// <summary>
		/// Helper handed to every Letter that getLetter creates, so loaded objects query through
		/// the same helper object.
		/// </summary>
		private PeldaLin.PeldaLinHelper data;
		/// <summary>
		/// Row key, empty until AddNew assigns a GUID or getLetter copies it from the row. Update
		/// and Delete match on it, so one of those calls must come first.
		/// </summary>
		private string strUID = "";
		private string vehicleIDValue;
		private DateTime dateToMailValue;
		private Letter.MailedStatus mailedValue;
		private DateTime dateMailedValue;
		private Letter.MailSendTypes mailSendTypeValue;
		private string confirmationNoValue;
		/// <summary>
		/// The two search dates are used only by Find and are passed as text to BuildSQLStatement.
		/// Unlike dateToMail and dateMailed, they are never saved or loaded.
		/// </summary>
		private string searchDateToMailValue;
		private string searchDateMailedValue;
		private bool activeValue;
		private string locationIDValue;
		public string id
		{
			get
			{
				return strUID;
			}
		}
		public string vehicleID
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
		public DateTime dateToMail
		{
			get
			{
				return this.dateToMailValue;
			}
			set
			{
				this.dateToMailValue = value;
			}
		}
		public Letter.MailedStatus mailed
		{
			get
			{
				return this.mailedValue;
			}
			set
			{
				this.mailedValue = value;
			}
		}
		public DateTime dateMailed
		{
			get
			{
				return this.dateMailedValue;
			}
			set
			{
				this.dateMailedValue = value;
			}
		}
		public Letter.MailSendTypes mailSendType
		{
			get
			{
				return this.mailSendTypeValue;
			}
			set
			{
				this.mailSendTypeValue = value;
			}
		}
		public string confirmationNo
		{
			get
			{
				return this.confirmationNoValue;
			}
			set
			{
				this.confirmationNoValue = value;
			}
		}
		public string searchDateToMail
		{
			get
			{
				return this.searchDateToMailValue;
			}
			set
			{
				this.searchDateToMailValue = value;
			}
		}
		public string searchDateMailed
		{
			get
			{
				return this.searchDateMailedValue;
			}
			set
			{
				this.searchDateMailedValue = value;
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
		/// Sort order for Find. It starts at 1, so an unset value (0) matches neither branch and
		/// Find adds no ORDER BY.
		/// </summary>
		public enum Direction
		{
			Ascending = 1,
			Descending
		}
		/// <summary>
		/// Stored in the Mailed column as its int value (Unknown 0, NotMailed 1, Mailed 2) and read
		/// back by casting that number.
		/// </summary>
		public enum MailedStatus
		{
			Unknown,
			NotMailed,
			Mailed
		}
		/// <summary>
		/// Stored in the MailSendType column as its int value (Unknown 0, SelfSend 1, DSSALSend 2).
		/// </summary>
		public enum MailSendTypes
		{
			Unknown,
			SelfSend,
			DSSALSend
		}
		/// <summary>
		/// Sets the defaults a fresh search template or new record starts from. dateToMail and
		/// dateMailed stay DateTime.MinValue and LocationID stays null.
		/// </summary>
		public Letter(PeldaLin.PeldaLinHelper dataObject)
		{
			this.data = dataObject;
			this.vehicleID = "";
			this.mailed = Letter.MailedStatus.Unknown;
			this.mailSendType = Letter.MailSendTypes.Unknown;
			this.confirmationNo = "";
			this.Active = true;
		}
		/// <summary>
		/// The shorter Find overloads fill in defaults: no ordering, ascending, active rows only
		/// and at most 100 rows. Find(int) keeps those defaults but sets its own row limit.
		/// </summary>
		public Letter[] Find()
		{
			return this.Find("");
		}
		public Letter[] Find(string OrderBy)
		{
			return this.Find(OrderBy, Letter.Direction.Ascending);
		}
		public Letter[] Find(string OrderBy, Letter.Direction Direction)
		{
			return this.Find(OrderBy, Direction, false);
		}
		public Letter[] Find(string OrderBy, Letter.Direction Direction, bool IncludeInactive)
		{
			return this.Find(OrderBy, Direction, IncludeInactive, 100);
		}
		public Letter[] Find(int TopN)
		{
			return this.Find("", Letter.Direction.Ascending, false, TopN);
		}
		/// <summary>
		/// Builds a SELECT TOP query from this object's filter fields and runs it, then reloads
		/// each hit by id through getLetter, so n matches cost n+1 queries.
		/// </summary>
		public Letter[] Find(string OrderBy, Letter.Direction Direction, bool IncludeInactive, int TopN)
		{
			Letter[] letters;
			try
			{
				// A limit of 0 means no practical limit: it becomes TOP 1000000000.
				if (TopN == 0)
				{
					TopN = 1000000000;
				}
				letters = new Letter[0];
				string query = "";
				query = query + Main.BuildSQLStatement(this.data.LoginInfo.DatabaseType, "VehicleID", this.vehicleID, Main.DataType.oString);
				query += Main.BuildSQLStatement(this.data.LoginInfo.DatabaseType, "Mailed", (int)this.mailed, Main.DataType.oNumber);
				query += Main.BuildSQLStatement(this.data.LoginInfo.DatabaseType, "DateToMail", this.searchDateToMail, Main.DataType.oDateTime);
				query += Main.BuildSQLStatement(this.data.LoginInfo.DatabaseType, "DateMailed", this.searchDateMailed, Main.DataType.oDateTime);
				query += Main.BuildSQLStatement(this.data.LoginInfo.DatabaseType, "ConfirmationNo", this.confirmationNo, Main.DataType.oString);
				// Active rows only unless asked otherwise, which hides rows that Delete() marked
				// inactive.
				if (!IncludeInactive)
				{
					query += Main.BuildSQLStatement(this.data.LoginInfo.DatabaseType, "Active", 1, Main.DataType.oNumber);
				}
				// With no filter text the WHERE keyword is left out.
				if (!string.IsNullOrEmpty(query))
				{
					query = "SELECT TOP " + TopN+ " * FROM Letters WHERE " + query;
				}
				else
				{
					query = "SELECT TOP " + TopN + " * FROM Letters " + query;
				}
				// Everything from one character before the last AND is cut, so text ending "X AND
				// " ends at "X". The search is case-sensitive and covers the whole query string.
				if (query.IndexOf("AND") != -1)
				{
					query = query.Substring(0, query.LastIndexOf("AND") - 1);
                }
				// OrderBy goes into the SQL as raw text, so it is used only if every character
				// passes IsSafeOrderBy. Otherwise the results come back in no set order and no
				// error is raised.
				if (!string.IsNullOrEmpty(OrderBy) && Letter.IsSafeOrderBy(OrderBy))
				{
					if (Direction == Letter.Direction.Ascending)
					{
						query = query + " ORDER BY " + OrderBy + " ASC";
                    }
					else
					{
						if (Direction == Letter.Direction.Descending)
						{
							query = query + " ORDER BY " + OrderBy + " DESC";
						}
					}
				}
				DataSet dataSet = this.data.ExecuteDataset(this.data.GetConnectionString(), query);
				// Each matching id is reloaded in full, and an entry is null if getLetter no
				// longer finds its row.
				if (dataSet.Tables[0].Rows.Count > 0)
				{
					Array.Resize<Letter>(ref letters, dataSet.Tables[0].Rows.Count);
					for (int i = 0; i < dataSet.Tables[0].Rows.Count; i++)
					{
						letters[i] = this.getLetter(dataSet.Tables[0].Rows[i]["id"].ToString());
					}
				}
			}
			catch (Exception ex)
			{
				throw ex;
			}
			return letters;
		}
		/// <summary>
		/// Accepts only letters, digits, underscore, comma, space, period and square brackets, so
		/// "DateToMail, [VehicleID]" passes but "DateToMail;" does not.
		/// </summary>
		private static bool IsSafeOrderBy(string orderBy)
		{
			return orderBy.All(ch => char.IsLetterOrDigit(ch) || ch == '_' || ch == ',' || ch == ' ' || ch == '.' || ch == '[' || ch == ']');
		}
		public void AddNew()
		{
			try
			{
				// The id is assigned before the INSERT runs, so it stays on this object even if
				// the insert fails.
				this.strUID = Guid.NewGuid().ToString();
                // Dates go through Main.GetValidDateFromDate, text goes through Main.rq, and the
                // enums are written as their int values.
                string query = "INSERT INTO Letters (id,VehicleID,DateToMail,Mailed,DateMailed,MailSendType,ConfirmationNo,LocationID)VALUES ('" + Main.rq(this.strUID) + "','" + Main.rq(this.vehicleID) + "','" + Main.GetValidDateFromDate(this.dateToMail) + "'," + (int)this.mailed + ",'" + Main.GetValidDateFromDate(this.dateMailed) + "'," + (int)this.mailSendType + ",'" + Main.rq(this.confirmationNo) + "','" + Main.rq(this.LocationID) + "')";
				// ExecuteNonQuery reports failure by returning false, and the helper's
				// LastDataError then supplies the exception to throw.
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
				// Overwrites every stored column of the row matching strUID, including Active as
				// converted by Main.CBoolToInt.
				string query = "UPDATE Letters SET VehicleID = '" + Main.rq(this.vehicleID) + "',DateToMail = '" + Main.GetValidDateFromDate(this.dateToMail) + "',Mailed = '" + (int)this.mailed + "',DateMailed = '" + Main.GetValidDateFromDate(this.dateMailed) + "',MailSendType = '" + (int)this.mailSendType + "',ConfirmationNo = '" + Main.rq(this.confirmationNo) + "',LocationID = '" + Main.rq(this.LocationID) + "',Active = '" + Main.CBoolToInt(this.Active) + "' WHERE id = '" + Main.rq(this.strUID) + "'";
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
		/// By default (false) the row is marked inactive rather than removed, so Find and
		/// getAllLetters skip it but getLetter can still load it by id. Passing true deletes the
		/// row.
		/// </summary>
		public void Delete(bool makePermanant)
		{
			try
			{
				string query = "";
                if (makePermanant)
				{
					query = "DELETE FROM Letters WHERE id = '" + Main.rq(this.strUID) + "'";
				}
				else
				{
					query = "UPDATE Letters SET Active = 0 WHERE id = '" + Main.rq(this.strUID) + "'";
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
		/// Loads one row by id into a new Letter that shares this helper. Returns null when no row
		/// matches, including rows marked inactive only if the id is absent.
		/// </summary>
		public Letter getLetter(string id)
		{
			try
			{
				DataSet dataSet;
				string query = "SELECT * FROM Letters WHERE id = '" + Main.rq(id) + "'";
				dataSet = this.data.ExecuteDataset(this.data.GetConnectionString(), query);
				if (dataSet.Tables[0].Rows.Count > 0)
				{
					Letter letter = new Letter(this.data);
					letter.strUID = dataSet.Tables[0].Rows[0]["id"].ToString();
					letter.vehicleID = dataSet.Tables[0].Rows[0]["VehicleID"].ToString();
					// DateToMail and DateMailed are cast straight to DateTime, so a NULL in either
					// column makes this throw.
					letter.dateToMail = (DateTime)dataSet.Tables[0].Rows[0]["DateToMail"];
					// Convert.ToInt16 plus a cast keeps a number outside the enum as an unnamed
					// value rather than rejecting it.
					letter.mailed = (Letter.MailedStatus)Convert.ToInt16(dataSet.Tables[0].Rows[0]["Mailed"]);
					letter.dateMailed = (DateTime)dataSet.Tables[0].Rows[0]["DateMailed"];
					letter.mailSendType = (Letter.MailSendTypes)Convert.ToInt16(dataSet.Tables[0].Rows[0]["MailSendType"]);
					letter.confirmationNo = dataSet.Tables[0].Rows[0]["ConfirmationNo"].ToString();
					letter.LocationID = dataSet.Tables[0].Rows[0]["LocationID"].ToString();
					letter.Active = Main.CIntToBool(dataSet.Tables[0].Rows[0]["Active"]);
					return letter;
				}
			}
			catch (Exception ex)
			{
				throw ex;
			}
			return null;
		}
		/// <summary>
		/// Returns every active letter, ignoring this object's filter fields and with no row limit
		/// or ordering. Like Find, it reloads each row through getLetter.
		/// </summary>
		public Letter[] getAllLetters()
		{
			try
			{
				Letter[] letters = new Letter[0];
				DataSet dataSet;
				string query = "SELECT * FROM Letters WHERE Active = 1";
				dataSet = this.data.ExecuteDataset(this.data.GetConnectionString(), query);
				if (dataSet.Tables[0].Rows.Count > 0)
				{
					Array.Resize<Letter>(ref letters, dataSet.Tables[0].Rows.Count);
					for (int i = 0; i < dataSet.Tables[0].Rows.Count; i++)
					{
						letters[i] = this.getLetter(dataSet.Tables[0].Rows[i]["id"].ToString());
					}
				}
				return letters;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}
	}
}
