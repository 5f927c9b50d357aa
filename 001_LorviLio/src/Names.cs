/*
 * Reads and writes rows of the Owners and Locations tables through a PeldaLin.PeldaLinHelper, with
 * each Owner or StoreLocation instance serving as one record. SQL text is built by string
 * concatenation, with text values wrapped in single quotes after passing through Main.rq. Reads
 * run through ExecuteDataset and writes through ExecuteNonQuery. A false result from a write is
 * turned into the exception from data.LastDataError. Update and Delete target the row whose id is
 * held in strUID, so an instance must first get that id from AddNew or a load method.
 */
using System;
using System.Linq;
using DevComponents.DotNetBar.Controls;
using DevComponents.DotNetBar;

namespace LorviLio
{
    /// <summary>
    /// A record from the Owners table; its public properties also act as the search criteria when
    /// Find is called on it.
    /// </summary>
    public class Owner
    {
        /// <summary>
        /// Helper passed on to every Owner this instance creates, so loaded records use the same
        /// connection settings.
        /// </summary>
        private PeldaLin.PeldaLinHelper data;
        /// <summary>
        /// Row id behind the read-only id property; empty until AddNew creates a GUID or getOwner
        /// loads a row, and used as the key by Update and Delete.
        /// </summary>
        private string strUID = "";

        public string id
        {
            get { return strUID; }
        }

        public string VehicleID { get; set; }

        public Int32 Number { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public string Address1 { get; set; }
        public string Address2 { get; set; }
        public string City { get; set; }
        public string State { get; set; }
        public string Zip { get; set; }

        public Boolean Active { get; set; }

        public string LocationID { get; set; }

        /// <summary>
        /// Sets the text properties to empty strings, Number to 1 and Active to true; LocationID is
        /// left null and no database call is made.
        /// </summary>
        public Owner(PeldaLin.PeldaLinHelper dataObject)
        {
            data = dataObject;

            VehicleID = "";
            Number = 1;
            FirstName = "";
            LastName = "";
            Address1 = "";
            Address2 = "";
            City = "";
            State = "";
            Zip = "";
            Active = true;
        }

        /// <summary>
        /// Each shorter overload fills in one default and passes on, ending at the four-argument
        /// Find: no ordering, ascending, active rows only and at most 100 rows.
        /// </summary>
        public Owner[] Find()
        {
            return Find("");
        }

        public Owner[] Find(string OrderBy)
        {
            return Find(OrderBy, Direction.Ascending);
        }

        public Owner[] Find(string OrderBy, Owner.Direction Direction)
        {
            
            return Find(OrderBy, Direction, false);
        }

        public Owner[] Find(string OrderBy, Owner.Direction Direction, Boolean IncludeInactive)
        {
            return Find(OrderBy, Direction, IncludeInactive, 100);
        }

        /// <summary>
        /// Same defaults as Find() except for the row limit; a TopN of 0 means no practical limit.
        /// </summary>
        public Owner[] Find(Int32 TopN) {
            return Find("", Direction.Ascending, false, TopN);
        }

        public Owner[] Find(string OrderBy, Owner.Direction Direction, Boolean IncludeInactive, Int32 TopN)
        {
            try
            {
                // A TopN of 0 is replaced by one billion, so the TOP clause stays valid while
                // hardly limiting the result.
                if(TopN == 0) TopN = 1000000000;

                Owner[] results = new Owner[0];
                string strSQL = "";

                // The instance's own VehicleID, FirstName, LastName, City, State and Zip values
                // are handed to Main.BuildSQLStatement as the filter text for their columns, in
                // this order.
                strSQL += Main.BuildSQLStatement(data.LoginInfo.DatabaseType, "VehicleID", VehicleID, Main.DataType.oString);
                strSQL += Main.BuildSQLStatement(data.LoginInfo.DatabaseType, "FirstName", FirstName, Main.DataType.oString);
                strSQL += Main.BuildSQLStatement(data.LoginInfo.DatabaseType, "LastName", LastName, Main.DataType.oString);
                strSQL += Main.BuildSQLStatement(data.LoginInfo.DatabaseType, "City", City, Main.DataType.oString);
                strSQL += Main.BuildSQLStatement(data.LoginInfo.DatabaseType, "State", State, Main.DataType.oString);
                strSQL += Main.BuildSQLStatement(data.LoginInfo.DatabaseType, "Zip", Zip, Main.DataType.oString);

                // The Active = 1 condition is added only when inactive rows are not wanted, so
                // owners hidden by a plain Delete drop out by default.
                if(IncludeInactive == false) {
                    strSQL += Main.BuildSQLStatement(data.LoginInfo.DatabaseType, "Active", 1, Main.DataType.oNumber);
                }

                // WHERE is prefixed only when some condition text was produced; otherwise the
                // statement selects the top rows of the whole table.
                if(!String.IsNullOrEmpty(strSQL))
                    strSQL = "SELECT TOP " + TopN + " * FROM Owners WHERE " + strSQL;
                else
                    strSQL = "SELECT TOP " + TopN + " * FROM Owners " + strSQL;

                // Cuts the statement just before the last AND, dropping the character in front of
                // it too; a statement ending in "Zip = '1' AND " is left ending in "Zip = '1'".
                if(strSQL.IndexOf("AND") != -1)
                    strSQL = strSQL.Substring(0, strSQL.LastIndexOf("AND") - 1);

                if(!String.IsNullOrEmpty(OrderBy))
                {
                   // OrderBy is pasted into the SQL text as it stands, so it is first checked to
                   // be only bare column names; anything else throws ArgumentException before any
                   // query runs.
                   if(!IsColumnList(OrderBy))
                       throw new ArgumentException("OrderBy must be a comma separated list of column names.", "OrderBy");

                   // Direction decides whether ASC or DESC follows the column list; a value
                   // outside the two enum members adds no ORDER BY at all.
                   switch(Direction) {
                            case Direction.Ascending:
                                strSQL = strSQL + " ORDER BY " + OrderBy + " ASC" ;
                                break;
                            case Direction.Descending:
                                strSQL = strSQL + " ORDER BY " + OrderBy + " DESC";
                                break;
                   }
                   
                }
                System.Data.DataSet rst = data.ExecuteDataset(data.GetConnectionString(), strSQL);

                // With no rows, the empty array created at the start is returned, never null.
                if(rst.Tables[0].Rows.Count > 0) {
                    System.Array.Resize(ref results, rst.Tables[0].Rows.Count);

                    for(int i = 0; i < rst.Tables[0].Rows.Count; i++) {
                        results[i] = new Owner(data);
                        // Each row found is loaded again by id through getOwner, costing one extra
                        // query per row. The Owner built on the line before is replaced, and an
                        // element is null if its row is gone by the time getOwner runs.
                        results[i] = getOwner(rst.Tables[0].Rows[i]["id"].ToString());
                    }

                }

                return results;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Accepts a comma-separated list whose trimmed parts each start with a letter or
        /// underscore and hold only letters, digits and underscores.
        /// </summary>
        private static bool IsColumnList(string value)
        {
            foreach(string part in value.Split(',')) {
                string name = part.Trim();
                // "LastName, FirstName" passes; "LastName DESC" fails on the space, and
                // "LastName," fails on its empty last part.
                if(name.Length == 0 || !(char.IsLetter(name[0]) || name[0] == '_') || !name.All(c => char.IsLetterOrDigit(c) || c == '_'))
                    return false;
            }
            return true;
        }

        public void AddNew()
        {
            try
            {
                // The new GUID is stored before the insert, so after success this instance holds
                // the new row's id and can be updated or deleted.
                strUID = System.Guid.NewGuid().ToString();
                string SQL = "INSERT INTO Owners (id,VehicleID,Number,FirstName,LastName,Address1,Address2,City,State,Zip,LocationID)" +
                             "VALUES ('" + Main.rq(strUID) + "','" + Main.rq(VehicleID) + "'," + Number + ",'" + Main.rq(FirstName) + "','" + Main.rq(LastName) + "','" + Main.rq(Address1) + "'" +
                             ",'" + Main.rq(Address2) + "','" + Main.rq(City) + "','" + Main.rq(State) + "','" + Main.rq(Zip) + "','" + Main.rq(LocationID) + "')";

                Boolean good = data.ExecuteNonQuery(data.GetConnectionString(), SQL);

                if(good == false) {
                    throw data.LastDataError.GetException();
                }
            }
            catch(Exception ex) {
                throw ex;
            }
        }

        public void Update()
        {
            try
            {
                // Writes every field, Active included, to the row whose id equals strUID; with an
                // empty strUID the statement matches only a row whose id is empty.
                string SQL = "UPDATE Owners SET VehicleID = '" + Main.rq(VehicleID) + "',Number = " + Number + ",FirstName = '" + Main.rq(FirstName) + "',LastName = '" + Main.rq(LastName) + "',Address1 = '" + Main.rq(Address1) + "'" +
                             ",Address2 = '" + Main.rq(Address2) + "',City = '" + Main.rq(City) + "',State = '" + Main.rq(State) + "',Zip = '" + Main.rq(Zip) + "',LocationID = '" + Main.rq(LocationID) + "',Active = " + Main.CBoolToInt(Active) + " WHERE id = '" + strUID + "'";

                Boolean good = data.ExecuteNonQuery(data.GetConnectionString(), SQL);

                if(good == false) {
                    throw data.LastDataError.GetException();
                }
            }
            catch(Exception ex) {
                throw ex;
            }
        }

        public void Delete()
        {
            Delete(false);
        }
        /// <summary>
        /// With makePermanant false the row stays and only Active is set to 0; with true it is
        /// removed from Owners.
        /// </summary>
        public void Delete(Boolean makePermanant)
        {
            try
            {
                string SQL = "";

                if(makePermanant == true) {
                    SQL = "DELETE FROM Owners WHERE id = '" + strUID + "'";
                }
                else {
                    SQL = "UPDATE Owners SET Active = 0 WHERE id = '" + strUID + "'";
                }

                Boolean good = data.ExecuteNonQuery(data.GetConnectionString(), SQL);

                if(good == false) {
                    throw data.LastDataError.GetException();
                }

            }
            catch(Exception ex) {
                throw ex;
            }
        }

        /// <summary>
        /// Builds a new Owner from the row with the given id, leaving the current instance
        /// unchanged; returns null when no row matches.
        /// </summary>
        public Owner getOwner(String id)
        {
            try {
                System.Data.DataSet rst;
                string SQL = "SELECT * FROM Owners WHERE id = '" + Main.rq(id) + "'";

                rst = data.ExecuteDataset(data.GetConnectionString(), SQL);

                if(rst.Tables[0].Rows.Count > 0) {
                    Owner record = new Owner(data);

                    // strUID is private, but code of the same class can set it on the new record.
                    record.strUID = rst.Tables[0].Rows[0]["id"].ToString();
                    record.VehicleID = rst.Tables[0].Rows[0]["VehicleID"].ToString();
                    // Convert.ToInt32 throws InvalidCastException when the stored Number is a
                    // database null.
                    record.Number = Convert.ToInt32(rst.Tables[0].Rows[0]["Number"]);
                    record.FirstName = rst.Tables[0].Rows[0]["FirstName"].ToString();
                    record.LastName = rst.Tables[0].Rows[0]["LastName"].ToString();
                    record.Address1 = rst.Tables[0].Rows[0]["Address1"].ToString();
                    record.Address2 = rst.Tables[0].Rows[0]["Address2"].ToString();
                    record.City = rst.Tables[0].Rows[0]["City"].ToString();
                    record.State = rst.Tables[0].Rows[0]["State"].ToString();
                    record.Zip = rst.Tables[0].Rows[0]["Zip"].ToString();
                    record.LocationID = rst.Tables[0].Rows[0]["LocationID"].ToString();
                    record.Active = Main.CIntToBool(rst.Tables[0].Rows[0]["Active"]);

                    return record;
                }
                else {
                    return null;
                }
            }
            catch(Exception ex) {
                throw ex;
            }
        }

        /// <summary>
        /// Returns every active owner ordered by Number, with no row limit and without using this
        /// instance's properties as filters.
        /// </summary>
        public Owner[] getAllOwners()
        {
            try
            {
                Owner[] results = new Owner[0];

                System.Data.DataSet rst;
                string SQL = "SELECT * FROM Owners WHERE Active = 1 ORDER BY Number";

                rst = data.ExecuteDataset(data.GetConnectionString(), SQL);

                if(rst.Tables[0].Rows.Count > 0) {
                    System.Array.Resize(ref results, rst.Tables[0].Rows.Count);

                    for(int i = 0; i < rst.Tables[0].Rows.Count; i++) {
                        results[i] = new Owner(data);
                        // As in Find, each row is reloaded by id through getOwner.
                        results[i] = getOwner(rst.Tables[0].Rows[i]["id"].ToString());
                    }
                }

                return results;
            }
            catch(Exception ex) {
                throw ex;
            }
        }

        /// <summary>
        /// Sort direction for Find; only these two values produce an ORDER BY clause.
        /// </summary>
        public enum Direction
        {
            Ascending  = 1,
            Descending = 2
        }
    }


    /// <summary>
    /// A record from the Locations table; unlike Owner, its load methods fill the instance itself.
    /// </summary>
    public class StoreLocation
    {
        private PeldaLin.PeldaLinHelper data;
        private string strUID = "";

        public string id
        {
            get { return strUID; }
        }

        public string AccountNo { get; set; }
        public string CompanyName { get; set; }
        public string Address { get; set; }
        public string City { get; set; }
        public string State { get; set; }
        public string Zip { get; set; }
        public string Phone { get; set; }
        public string Fax { get; set; }
        public string CylaNixPassword { get; set; }
        public Boolean Active { get; set; }
        public int DaysToMail { get; set; }
        public double StoragePerDay { get; set; }

        /// <summary>
        /// Construction runs a query at once. The first row returned by SELECT * FROM Locations, if
        /// any, fills the properties; otherwise they keep their defaults of null, false and zero.
        /// </summary>
        public StoreLocation(PeldaLin.PeldaLinHelper dataObject)
        {
            data = dataObject;

            System.Data.DataSet rst;
            string SQL = "SELECT * FROM Locations";

            rst = data.ExecuteDataset(data.GetConnectionString(), SQL);

            if(rst.Tables[0].Rows.Count > 0) {
                //Get Data
                strUID = rst.Tables[0].Rows[0]["id"].ToString();
                AccountNo = rst.Tables[0].Rows[0]["AccountNo"].ToString();
                CompanyName = rst.Tables[0].Rows[0]["CompanyName"].ToString();
                Address = rst.Tables[0].Rows[0]["Address"].ToString();
                City = rst.Tables[0].Rows[0]["City"].ToString();
                State = rst.Tables[0].Rows[0]["State"].ToString();
                Zip = rst.Tables[0].Rows[0]["Zip"].ToString();
                Phone = rst.Tables[0].Rows[0]["Phone"].ToString();
                Fax = rst.Tables[0].Rows[0]["Fax"].ToString();
                CylaNixPassword = rst.Tables[0].Rows[0]["CylaNixPassword"].ToString();
                Active = Main.CIntToBool(rst.Tables[0].Rows[0]["Active"]);
                // Convert.ToInt16 throws OverflowException for a stored value above 32767 or below
                // -32768, although the property is an int.
                DaysToMail = Convert.ToInt16(rst.Tables[0].Rows[0]["DaysToMail"]);
                StoragePerDay = Convert.ToDouble(rst.Tables[0].Rows[0]["StoragePerDay"]);
            }
        }

        public void AddNew()
        {
            try
            {
                strUID = System.Guid.NewGuid().ToString();
                // StoragePerDay is written with the invariant culture, so 2.5 stays 2.5 and not
                // 2,5, which in a comma-decimal culture would split into two entries in the VALUES
                // list.
                string SQL = "INSERT INTO Locations (id,AccountNo,CompanyName,Address,City,State,Zip,Phone,Fax,CylaNixPassword,DaysToMail,StoragePerDay)" +
                             "VALUES ('" + Main.rq(strUID) + "','" + Main.rq(AccountNo) + "','" + Main.rq(CompanyName) + "','" + Main.rq(Address) + "'" +
                             ",'" + Main.rq(City) + "','" + Main.rq(State) + "','" + Main.rq(Zip) + "'" +
                             ",'" + Main.rq(Phone) + "','" + Main.rq(Fax) + "','" + Main.rq(CylaNixPassword) + "'," + DaysToMail + "," + StoragePerDay.ToString(System.Globalization.CultureInfo.InvariantCulture) + ")";

                Boolean good = data.ExecuteNonQuery(data.GetConnectionString(), SQL);

                if(good == false) {
                    throw data.LastDataError.GetException();
                }
            }
            catch(Exception ex) {
                throw ex;
            }
        }

        public void Update()
        {
            try
            {
                // Follows the pattern of Owner.Update: keyed by strUID, with StoragePerDay
                // formatted in the invariant culture.
                string SQL = "UPDATE Locations SET AccountNo = '" + Main.rq(AccountNo) + "',CompanyName = '" + Main.rq(CompanyName) + "',Address = '" + Main.rq(Address) + "'" +
                             ",City = '" + Main.rq(City) + "',State = '" + Main.rq(State) + "',Zip = '" + Main.rq(Zip) + "',Phone = '" + Main.rq(Phone) + "'" +
                             ",Fax = '" + Main.rq(Fax) + "',CylaNixPassword = '" + Main.rq(CylaNixPassword) + "',Active = " + Main.CBoolToInt(Active) + ",DaysToMail = " + DaysToMail + ",StoragePerDay = " + StoragePerDay.ToString(System.Globalization.CultureInfo.InvariantCulture) + " WHERE id = '" + strUID + "'";

                Boolean good = data.ExecuteNonQuery(data.GetConnectionString(), SQL);

                if(good == false) {
                    throw data.LastDataError.GetException();
                }
            }
            catch(Exception ex) {
                throw ex;
            }
        }

        public void Delete()
        {
            Delete(false);
        }
        /// <summary>
        /// Only sets Active to 0 by default, as in Owner; a permanent delete removes the row from
        /// Locations.
        /// </summary>
        public void Delete(Boolean makePermanant)
        {
            try
            {
                string SQL = "";

                if(makePermanant == true) {
                    SQL = "DELETE FROM Locations WHERE id = '" + strUID + "'";
                }
                else {
                    SQL = "UPDATE Locations SET Active = 0 WHERE id = '" + strUID + "'";
                }

                Boolean good = data.ExecuteNonQuery(data.GetConnectionString(), SQL);

                if(good == false) {
                    throw data.LastDataError.GetException();
                }

            }
            catch(Exception ex) {
                throw ex;
            }
        }

        /// <summary>
        /// Overwrites this instance's fields with the row for the given id and returns this same
        /// object rather than a new one.
        /// </summary>
        public StoreLocation getLocation(String id)
        {
            try {
                System.Data.DataSet rst;
                string SQL = "SELECT * FROM Locations WHERE id = '" + Main.rq(id) + "'";

                rst = data.ExecuteDataset(data.GetConnectionString(), SQL);

                // There is no row-count check, so an id with no match makes Rows[0] throw, and the
                // exception is passed on to the caller.
                strUID = rst.Tables[0].Rows[0]["id"].ToString();
                AccountNo = rst.Tables[0].Rows[0]["AccountNo"].ToString();
                CompanyName = rst.Tables[0].Rows[0]["CompanyName"].ToString();
                Address = rst.Tables[0].Rows[0]["Address"].ToString();
                City = rst.Tables[0].Rows[0]["City"].ToString();
                State = rst.Tables[0].Rows[0]["State"].ToString();
                Zip = rst.Tables[0].Rows[0]["Zip"].ToString();
                Phone = rst.Tables[0].Rows[0]["Phone"].ToString();
                Fax = rst.Tables[0].Rows[0]["Fax"].ToString();
                CylaNixPassword = rst.Tables[0].Rows[0]["CylaNixPassword"].ToString();
                Active = Main.CIntToBool(rst.Tables[0].Rows[0]["Active"]);
                DaysToMail = Convert.ToInt16(rst.Tables[0].Rows[0]["DaysToMail"]);
                StoragePerDay = Convert.ToDouble(rst.Tables[0].Rows[0]["StoragePerDay"]);

                return this;
            }
            catch(Exception ex) {
                throw ex;
            }
        }

        /// <summary>
        /// Returns all active locations, or an empty array when there are none.
        /// </summary>
        public StoreLocation[] getLocations()
        {
            try
            {
                StoreLocation[] results = new StoreLocation[0];

                System.Data.DataSet rst;
                string SQL = "SELECT * FROM Locations WHERE Active = 1";

                rst = data.ExecuteDataset(data.GetConnectionString(), SQL);

                System.Array.Resize(ref results, rst.Tables[0].Rows.Count);

                for(int i = 0; i < rst.Tables[0].Rows.Count; i++) {
                    // The constructor already queries Locations and loads its first row;
                    // getLocation then overwrites that with the row at index i, so each element
                    // costs two queries.
                    results[i] = new StoreLocation(data);
                    results[i] = results[i].getLocation(rst.Tables[0].Rows[i]["id"].ToString());
                }

                return results;
            }
            catch(Exception ex) {
                throw ex;
            }
        }
    }
}
