/*
 * LorviLioDatabase prepares a shared test database once for the collection. It drops the tables,
 * copies the schema script into a fresh temporary CommonDataPath and lets VerifyDatabase create
 * the tables and then delete the script. It then stores a location and puts it in
 * Main.storeLocation; the database helper goes in Main.dataObject. The record classes, frmMain and
 * printing all use these statics. RecordTests covers the schema, the store location, a vehicle's
 * full life with its owners, lien holder and letters, fees under another culture, script parsing
 * and printing to a spool folder. MainRuleTests checks Main's pure helpers without the database.
 */
using System;
using System.IO;
using System.Linq;
using LorviLio;
using PeldaLin;
using Xunit;

/// <summary>
/// Empties the test database (login from App.config, not the program's settings), lets Database.VerifyDatabase build the
/// schema from the shipped lorvilio.sql, and adds the store location, as the first run does.
/// </summary>
public class LorviLioDatabase
{
    public readonly PeldaLinHelper Data;

    public LorviLioDatabase()
    {
        var settings = System.Configuration.ConfigurationManager.AppSettings;
        // Port must be present and numeric in App.config, or int.Parse throws and no test in the
        // collection runs.
        var login = Main.GetDataLogin();
        login.Server = settings["Server"];
        login.ServerPort = int.Parse(settings["Port"]);
        login.Database = settings["Database"];
        login.UserName = settings["UserName"];
        login.Password = settings["Password"];
        Data = new PeldaLinHelper { LoginInfo = login };
        // Main.dataObject is set so code that reads it instead of taking a helper, such as frmMain
        // and printing, uses the test database.
        Main.dataObject = Data;
        // All five tables are dropped so VerifyDatabase starts from an empty schema and creates
        // every table from the script.
        Data.ExecuteNonQuery(Data.GetConnectionString(), new[] {
            "DROP TABLE IF EXISTS Locations", "DROP TABLE IF EXISTS Vehicles", "DROP TABLE IF EXISTS Owners",
            "DROP TABLE IF EXISTS LienHolders", "DROP TABLE IF EXISTS Letters" });

        // Each run gets its own temporary folder, so the script copy cannot clash with files left
        // by an earlier run.
        LorviLio.Classes.Database.CommonDataPath = Path.Combine(Path.GetTempPath(), "lorvilio-tests-" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(LorviLio.Classes.Database.CommonDataPath);
        // File.Copy throws if the script is missing from the test output's Database folder.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", "lorvilio.sql"), Path.Combine(LorviLio.Classes.Database.CommonDataPath, "lorvilio.sql"));
        new LorviLio.Classes.Database().VerifyDatabase(Data);

        // Account 1001 with password secret matches the Yard account the CylaNix tests use.
        var store = new StoreLocation(Data) { CompanyName = "Bay Towing", Address = "1 Dock Rd", City = "Tampa", State = "FL", Zip = "33602",
            Phone = "555-0100", AccountNo = "1001", CylaNixPassword = "secret", DaysToMail = 10, StoragePerDay = 25 };
        store.AddNew();
        // The location is read back so Main.storeLocation carries the id assigned on insert. The
        // tables were just emptied, so index 0 is this location.
        Main.storeLocation = store.getLocations()[0];
    }
}

[CollectionDefinition("LorviLio database")]
public class LorviLioDatabaseCollection : ICollectionFixture<LorviLioDatabase> { }

[Collection("LorviLio database")]
public class RecordTests
{
    private readonly PeldaLinHelper data;

    public RecordTests(LorviLioDatabase database)
    {
        data = database.Data;
    }

    [Fact]
    public void VerifyDatabaseBuildsTheSchemaFromAnEmptyDatabase()
    {
        // The fixture's VerifyDatabase already applied the script, and this checks that it deleted
        // the file afterwards.
        Assert.False(File.Exists(Path.Combine(LorviLio.Classes.Database.CommonDataPath, "lorvilio.sql")));
        // Builds a map from "Table.Column" to "type default". For example, Letters.Mailed maps to
        // "int 1".
        var columns = data.ExecuteDataset(data.GetConnectionString(),
            "SELECT TABLE_NAME, COLUMN_NAME, DATA_TYPE, COLUMN_DEFAULT FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE()").Tables[0].Rows.Cast<System.Data.DataRow>()
            .ToDictionary(r => r["TABLE_NAME"] + "." + r["COLUMN_NAME"], r => r["DATA_TYPE"] + " " + r["COLUMN_DEFAULT"]);
        // Column counts per table pin the whole schema, so a column added or lost in the script
        // fails here.
        Assert.Equal(13, columns.Keys.Count(k => k.StartsWith("Locations.")));
        Assert.Equal(18, columns.Keys.Count(k => k.StartsWith("Vehicles.")));
        Assert.Equal(12, columns.Keys.Count(k => k.StartsWith("Owners.")));
        Assert.Equal(12, columns.Keys.Count(k => k.StartsWith("LienHolders.")));
        Assert.Equal(9, columns.Keys.Count(k => k.StartsWith("Letters.")));
        Assert.StartsWith("timestamp current_timestamp", columns["Vehicles.DateAdded"]);
        Assert.StartsWith("datetime '1900-01-01", columns["Vehicles.PickupDate"]);
        Assert.StartsWith("time ", columns["Vehicles.AuctionTime"]);
        Assert.Equal("int 1", columns["Letters.Mailed"]);
        Assert.StartsWith("decimal", columns["Locations.StoragePerDay"]);
    }

    [Fact]
    public void StoreLocationIsAddedThenUpdated()
    {
        var location = new StoreLocation(data) { CompanyName = "North Yard", Address = "9 Elm St", City = "Ocala", State = "FL", Zip = "34470",
            Phone = "555-0101", Fax = "555-0102", AccountNo = "2002", CylaNixPassword = "pw", DaysToMail = 7, StoragePerDay = 12.5 };
        location.AddNew();
        // The locations are exactly the fixture's one and this new one. Both lists are sorted
        // because getLocations gives no order.
        Assert.Equal(new[] { Main.storeLocation.id, location.id }.OrderBy(id => id), location.getLocations().Select(l => l.id).OrderBy(id => id));

        location.CompanyName = "North Yard South";
        location.DaysToMail = 14;
        location.Update();
        var read = new StoreLocation(data).getLocation(location.id);
        Assert.Equal("North Yard South", read.CompanyName);
        Assert.Equal(14, read.DaysToMail);
        Assert.Equal(12.5, read.StoragePerDay);
        // The new location is removed so other tests still see only the fixture's location.
        location.Delete(true);
    }

    /// <summary>
    /// SaveVehicle adds a vehicle at the fixture's location, one owner per last name numbered from
    /// 1, one lien holder and one unmailed letter. The returned object has only the id set by
    /// AddNew; callers read it back with getVehicle to get the child records.
    /// </summary>
    private Vehicle SaveVehicle(string vin, string make, string model, DateTime pickedUp, params string[] ownerLastNames)
    {
        var vehicle = new Vehicle(data) { LocationID = Main.storeLocation.id, VIN = vin, Year = "1999", Make = make, Model = model, datePickedUp = pickedUp,
            TowedFrom = "12 Oak St", AuctionLocation = "Main Yard", AuctionDate = new DateTime(2027, 1, 15), AuctionTime = DateTime.Today.AddHours(10.5),
            TowCharge = 125, StorageFee = 250, AdminFee = 35, RecoveryFee = 40 };
        vehicle.AddNew();
        for (int i = 0; i < ownerLastNames.Length; i++)
            new Owner(data) { LocationID = Main.storeLocation.id, VehicleID = vehicle.id, Number = i + 1, FirstName = "Pat", LastName = ownerLastNames[i],
                Address1 = "12 Oak St", City = "Tampa", State = "FL", Zip = "33602" }.AddNew();
        new LienHolder(data) { LocationID = Main.storeLocation.id, VehicleID = vehicle.id, FirstName = "First Coast Bank", Address1 = "1 Finance Plz",
            City = "Jacksonville", State = "FL", Zip = "32202" }.AddNew();
        new Letter(data) { LocationID = Main.storeLocation.id, vehicleID = vehicle.id, dateToMail = new DateTime(2026, 12, 1),
            mailed = Letter.MailedStatus.NotMailed }.AddNew();
        return vehicle;
    }

    [Fact]
    public void AVehicleIsSavedFoundUpdatedAndDeleted()
    {
        // "O'Brien" checks that an apostrophe survives the save and read.
        var saved = SaveVehicle("1FTRX18W1XKA12345", "Ford", "Ranger", new DateTime(2026, 11, 20, 9, 30, 0), "O'Brien");

        var vehicle = new Vehicle(data).getVehicle(saved.id);
        Assert.Equal("Ranger", vehicle.Model);
        Assert.Equal(new DateTime(2026, 11, 20, 9, 30, 0), vehicle.datePickedUp);
        Assert.Equal(new DateTime(2027, 1, 15), vehicle.AuctionDate);
        Assert.Equal(new TimeSpan(10, 30, 0), vehicle.AuctionTime.TimeOfDay);
        Assert.Equal(125, vehicle.TowCharge);
        Assert.Equal("O'Brien", Assert.Single(vehicle.owners).LastName);
        Assert.Equal("First Coast Bank", Assert.Single(vehicle.lienholders).FirstName);
        Assert.Equal(Letter.MailedStatus.NotMailed, Assert.Single(vehicle.letters).mailed);
        // Number 40000 checks that owner and lien holder numbers above 32767 are stored and read
        // back intact.
        var farOwner = new Owner(data) { LocationID = Main.storeLocation.id, VehicleID = saved.id, Number = 40000, LastName = "Far" };
        farOwner.AddNew();
        Assert.Equal(40000, new Owner(data).getOwner(farOwner.id).Number);
        var farLienHolder = new LienHolder(data) { LocationID = Main.storeLocation.id, VehicleID = saved.id, Number = 40000, FirstName = "Far Bank" };
        farLienHolder.AddNew();
        Assert.Equal(40000, new LienHolder(data).getLienHolder(farLienHolder.id).Number);

        // Find treats % as a wildcard: "%A12345" matches the VIN's end and "%ord" matches "Ford".
        // searchDatePickedUp is MM/dd/yyyy text compared on the date only, so a 9:30 pickup on
        // 11/20 is found by 11/20 and not by 11/21.
        Assert.Contains(new Vehicle(data) { VIN = "%A12345" }.Find(), v => v.id == saved.id);
        Assert.Contains(new Vehicle(data) { Make = "%ord" }.Find(), v => v.id == saved.id);
        Assert.Contains(new Vehicle(data) { Model = "%Ranger" }.Find(), v => v.id == saved.id);
        Assert.Contains(new Vehicle(data) { searchDatePickedUp = "11/20/2026" }.Find(), v => v.id == saved.id);
        Assert.DoesNotContain(new Vehicle(data) { searchDatePickedUp = "11/21/2026" }.Find(), v => v.id == saved.id);
        // A vehicle waiting on two letters is listed once.
        var secondLetter = new Letter(data) { LocationID = Main.storeLocation.id, vehicleID = saved.id, dateToMail = new DateTime(2026, 12, 2), mailed = Letter.MailedStatus.NotMailed };
        secondLetter.AddNew();
        // Two unmailed letters must still list the vehicle once. The second letter is then deleted
        // so letters[0] below is the first letter.
        Assert.Single(new Vehicle(data).getAllVehiclesNotMailed(), v => v.id == saved.id);
        secondLetter.Delete(true);

        vehicle.Model = "Ranger XL";
        vehicle.datePickedUp = new DateTime(2026, 11, 21);
        vehicle.Update();
        var letter = vehicle.letters[0];
        // Marking the only letter mailed removes the vehicle from getAllVehiclesNotMailed.
        letter.mailed = Letter.MailedStatus.Mailed;
        letter.mailSendType = Letter.MailSendTypes.SelfSend;
        letter.dateMailed = DateTime.Today;
        letter.Update();
        var updated = new Vehicle(data).getVehicle(saved.id);
        Assert.Equal("Ranger XL", updated.Model);
        Assert.Equal(new DateTime(2026, 11, 21), updated.datePickedUp);
        Assert.Equal(Letter.MailSendTypes.SelfSend, updated.letters[0].mailSendType);
        Assert.DoesNotContain(new Vehicle(data).getAllVehiclesNotMailed(), v => v.id == saved.id);

        // After Delete, Find no longer returns the vehicle.
        updated.Delete();
        Assert.DoesNotContain(new Vehicle(data) { VIN = "%A12345" }.Find(), v => v.id == saved.id);
    }

    [Fact]
    public void FeesAreSavedWhateverTheCulture()
    {
        var culture = System.Threading.Thread.CurrentThread.CurrentCulture;
        // de-DE writes 99.5 as "99,5", so the fee must come back as 99.5 under that culture. The
        // finally block restores the thread's culture for later tests.
        System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("de-DE");
        try
        {
            var vehicle = SaveVehicle("1G1JC5244T7200001", "Chevrolet", "Cavalier", new DateTime(2026, 11, 3));
            vehicle.TowCharge = 99.5;
            vehicle.Update();
            Assert.Equal(99.5, new Vehicle(data).getVehicle(vehicle.id).TowCharge);
        }
        finally
        {
            System.Threading.Thread.CurrentThread.CurrentCulture = culture;
        }
    }

    [Fact]
    public void VerifyDatabaseAddsColumnsWithoutDefaultsAndKeepsAScriptItCannotRead()
    {
        string script = Path.Combine(LorviLio.Classes.Database.CommonDataPath, "lorvilio.sql");
        // Writes a script in SQL Server form, with bracketed names, GO separators and ON
        // [PRIMARY], where VerifyDatabase looks for it. The script has two tables, a foreign key
        // and a column default.
        File.WriteAllText(script, "CREATE TABLE [Yards] (\r\n\t[id] [varchar](50) NOT NULL,\r\n\t[Name] [varchar](50) NULL,\r\n\t[OwnerID] [varchar](50) NULL\r\n) ON [PRIMARY]\r\nGO\r\n\r\n" +
            "CREATE TABLE [Gates] (\r\n\t[id] [varchar](50) NOT NULL,\r\n\t[Code] [varchar](10) NULL\r\n) ON [PRIMARY]\r\nGO\r\n\r\n" +
            "ALTER TABLE [Yards] ADD CONSTRAINT [FK_Yards_Owners] FOREIGN KEY([OwnerID]) REFERENCES [Owners] ([id])\r\nGO\r\n" +
            "ALTER TABLE [Yards] ADD CONSTRAINT [DF_Yards_Name] DEFAULT ('') FOR [Name]\r\nGO\r\n");
        try
        {
            new LorviLio.Classes.Database().VerifyDatabase(data);
            Assert.False(File.Exists(script));
            // VerifyDatabase deleted the script and created both tables with all their columns.
            // The names are sorted so they can be compared as one list.
            Assert.Equal(new[] { "Gates.Code", "Gates.id", "Yards.id", "Yards.Name", "Yards.OwnerID" }, data.ExecuteDataset(data.GetConnectionString(),
                "SELECT CONCAT(TABLE_NAME, '.', COLUMN_NAME) AS Name FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME IN ('Yards', 'Gates') ORDER BY 1")
                .Tables[0].Rows.Cast<System.Data.DataRow>().Select(r => r["Name"].ToString()));

            // A column the parser cannot read stops the update and keeps the script for the next run.
            File.WriteAllText(script, "CREATE TABLE [Gates] (\r\n\t[id] [varchar](50) NOT NULL,\r\n\t[Note] [text]\r\n) ON [PRIMARY]\r\nGO\r\n");
            // Any exception type is accepted; the file must remain afterwards.
            Assert.ThrowsAny<Exception>(() => new LorviLio.Classes.Database().VerifyDatabase(data));
            Assert.True(File.Exists(script));
        }
        finally
        {
            // Runs even when an assert fails, so no script or extra table is left for later tests.
            File.Delete(script);
            data.ExecuteNonQuery(data.GetConnectionString(), new[] { "DROP TABLE IF EXISTS Yards", "DROP TABLE IF EXISTS Gates" });
        }
    }

    [Fact]
    public void PrintingLeavesOneLetterPerOwnerAndLienHolderInTheSpool()
    {
        string spool = Path.Combine(Path.GetTempPath(), "lorvilio-spool-" + Guid.NewGuid().ToString("N"));
        // CRYSTAL_SPOOL sends printed letters to a new temporary folder. It is set for the whole
        // process and is not reset afterwards.
        Environment.SetEnvironmentVariable("CRYSTAL_SPOOL", spool);
        var vehicle = new Vehicle(data).getVehicle(SaveVehicle("2HGES16575H500001", "Honda", "Civic", new DateTime(2026, 11, 2), "Smith", "Jones").id);

        Assert.True(Main.printCertifiedLetter(vehicle));

        var letters = Directory.GetFiles(spool, "*", SearchOption.AllDirectories).Select(File.ReadAllText).ToArray();
        // Two owners and one lien holder give 3 files. Each carries the store name from
        // Main.storeLocation and the VIN line.
        Assert.Equal(3, letters.Length);
        Assert.All(letters, l => Assert.Contains("Bay Towing", l));
        Assert.All(letters, l => Assert.Contains("VIN 2HGES16575H500001", l));
        Assert.Single(letters, l => l.Contains("Pat Smith"));
        Assert.Single(letters, l => l.Contains("Pat Jones"));
        Assert.Single(letters, l => l.Contains("First Coast Bank"));
    }
}

public class MainRuleTests
{
    [Fact]
    public void BuildSQLStatementMakesOneConditionPerDataType()
    {
        var mysql = PeldaLinHelper.eDataBaseType.MYSQL;
        // Each condition ends in " AND " so fragments can be chained. Strings use LIKE with single
        // quotes doubled, so O'Brien becomes O''Brien. Numbers use =. Dates in MM/dd/yyyy become
        // yyyy-MM-dd, inside DATE() for MYSQL and DATEDIFF for SQL2008.
        Assert.Equal("VIN LIKE '%123' AND ", Main.BuildSQLStatement(mysql, "VIN", "%123", Main.DataType.oString));
        Assert.Equal("LastName LIKE 'O''Brien' AND ", Main.BuildSQLStatement(mysql, "LastName", "O'Brien", Main.DataType.oString));
        Assert.Equal("Mailed = 2 AND ", Main.BuildSQLStatement(mysql, "Mailed", 2, Main.DataType.oNumber));
        Assert.Equal("DATE(PickupDate) = '2026-11-20' AND ", Main.BuildSQLStatement(mysql, "PickupDate", "11/20/2026", Main.DataType.oDateTime));
        Assert.Equal("DATEDIFF(day, PickupDate, '2026-11-20') = 0 AND ", Main.BuildSQLStatement(PeldaLinHelper.eDataBaseType.SQL2008, "PickupDate", "11/20/2026", Main.DataType.oDateTime));

        // A null or empty string, the number 0 or a null date gives "", leaving that condition out
        // of the query.
        Assert.Equal("", Main.BuildSQLStatement(mysql, "VIN", null, Main.DataType.oString));
        Assert.Equal("", Main.BuildSQLStatement(mysql, "VIN", "", Main.DataType.oString));
        Assert.Equal("", Main.BuildSQLStatement(mysql, "Mailed", 0, Main.DataType.oNumber));
        Assert.Equal("", Main.BuildSQLStatement(mysql, "PickupDate", null, Main.DataType.oDateTime));
    }

    [Fact]
    public void NextAvailableDateSkipsTheWeekend()
    {
        // Dec 16, 2026 is a Wednesday, so 1 day gives Thursday the 17th. From Thursday the 17th, 2
        // days skip the weekend to Monday the 21st. From Friday the 11th, 1 day gives Monday the
        // 14th.
        Assert.Equal(new DateTime(2026, 12, 17), Main.getNextAvailableDate(new DateTime(2026, 12, 16), 1));
        Assert.Equal(new DateTime(2026, 12, 21), Main.getNextAvailableDate(new DateTime(2026, 12, 17), 2));
        Assert.Equal(new DateTime(2026, 12, 14), Main.getNextAvailableDate(new DateTime(2026, 12, 11), 1));
    }

    [Fact]
    public void TitleCaseStringCapitalisesEachWord()
    {
        // Every word gets an upper first letter and lower rest, whatever its input case, and null
        // gives "".
        Assert.Equal("12 Oak St Apt 2", Main.TitleCaseString("12 OAK ST apt 2"));
        Assert.Equal("", Main.TitleCaseString(null));
    }
}
