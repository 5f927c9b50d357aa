Imports System.Configuration
Imports PeldaLin

''' <summary>
''' Integration tests against a live MySQL server whose details come from appSettings; each test
''' drops and recreates its own tables, so the tests can be rerun on the same database.
''' </summary>
Public Class PeldaLinHelperTests

    Private Shared Function Setting(ByVal name As String) As String
        Return ConfigurationManager.AppSettings(name)
    End Function

    Private Shared Function NewHelper(Optional ByVal useDsn As Boolean = False) As PeldaLinHelper
        Dim login As New PeldaLinHelper.eLoginInfo
        login.DatabaseType = PeldaLinHelper.eDataBaseType.MYSQL
        login.UseDSN = useDsn
        ' With a DSN, the Server field carries the DSN name instead of a host, which gives the
        ' "DSN=srv" form checked in GetConnectionStringFollowsTheDatabaseType.
        login.Server = If(useDsn, Setting("Dsn"), Setting("Server"))
        ' A nonzero port adds a Port= part to the MYSQL connection string, as the checks further
        ' down show.
        login.ServerPort = CInt(Setting("Port"))
        login.Database = Setting("Database")
        login.UserName = Setting("UserName")
        login.Password = Setting("Password")
        Dim helper As New PeldaLinHelper
        helper.LoginInfo = login
        Return helper
    End Function

    Private Shared Function Count(ByVal helper As PeldaLinHelper, ByVal table As String) As Integer
        ' MySQL returns COUNT(*) as a 64-bit integer, so CInt narrows the object that
        ' ExecuteScalar returns.
        Return CInt(helper.ExecuteScalar(helper.GetConnectionString(), "SELECT COUNT(*) FROM " & table))
    End Function

    <Fact>
    Public Sub ExecuteNonQueryRunsOneOrManyStatementsAndRecordsTheFailingOne()
        Dim db = NewHelper()
        Dim cs = db.GetConnectionString()
        ' ExecuteNonQuery reports success as True or False rather than as a row count.
        Assert.True(db.ExecuteNonQuery(cs, "DROP TABLE IF EXISTS nq_items"))
        ' The array form runs the statements in order, and it returns True only when all of them
        ' succeed.
        Assert.True(db.ExecuteNonQuery(cs, New String() {
            "CREATE TABLE nq_items (Id INT PRIMARY KEY, Name VARCHAR(20))",
            "INSERT INTO nq_items VALUES (1, 'one')",
            "INSERT INTO nq_items VALUES (2, 'two')"}))
        Assert.Equal(2, Count(db, "nq_items"))

        Dim bad = "INSERT INTO nq_missing VALUES (1)"
        Assert.False(db.ExecuteNonQuery(cs, bad))
        ' On failure the helper keeps the error in LastDataError, and the rebuilt exception's
        ' HelpLink holds the exact SQL text that failed.
        Assert.Equal(bad, db.LastDataError.GetException().HelpLink)
        Assert.Contains("nq_missing", db.LastDataError.Message)

        ' The array form stops at the failing statement; what ran before it stays.
        Assert.False(db.ExecuteNonQuery(cs, New String() {"INSERT INTO nq_items VALUES (3, 'three')", bad, "INSERT INTO nq_items VALUES (4, 'four')"}))
        Assert.Equal(bad, db.LastDataError.GetException().HelpLink)
        ' Rows 1 and 2 plus row 3, which ran before the failing statement, make 3; row 4 came
        ' after it and never ran.
        Assert.Equal(3, Count(db, "nq_items"))
    End Sub

    <Fact>
    Public Sub ExecuteDatasetConvertsTopToLimitAndPages()
        Dim db = NewHelper()
        Dim cs = db.GetConnectionString()
        Assert.True(db.ExecuteNonQuery(cs, New String() {
            "DROP TABLE IF EXISTS ds_items",
            "CREATE TABLE ds_items (Id INT PRIMARY KEY)",
            "INSERT INTO ds_items VALUES (1), (2), (3), (4), (5), (6)"}))

        ' TOP 2 is rewritten into a MySQL LIMIT, so with DESC the rows are 6 and 5; the result
        ' table is named "Default".
        Dim top = db.ExecuteDataset(cs, "SELECT TOP 2 Id FROM ds_items ORDER BY Id DESC")
        Assert.Equal(New Integer() {6, 5}, top.Tables("Default").Rows.Cast(Of DataRow).Select(Function(r) CInt(r("Id"))).ToArray())

        ' The arguments 2 and 3 skip the first two rows and take the next three, giving Ids 3, 4
        ' and 5.
        Dim page = db.ExecuteDataset(cs, "SELECT Id FROM ds_items ORDER BY Id", 2, 3)
        Assert.Equal(New Integer() {3, 4, 5}, page.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CInt(r("Id"))).ToArray())

        ' ExecuteDataset throws on a bad query, unlike ExecuteNonQuery and ExecuteScalar, but it
        ' still records the failing SQL in LastDataError.
        Dim ex = Assert.ThrowsAny(Of Exception)(Function() db.ExecuteDataset(cs, "SELECT Id FROM ds_missing"))
        Assert.Equal("SELECT Id FROM ds_missing", db.LastDataError.GetException().HelpLink)
    End Sub

    <Fact>
    Public Sub ExecuteScalarGivesValueEmptyTextOrNothing()
        Dim db = NewHelper()
        Dim cs = db.GetConnectionString()
        Assert.True(db.ExecuteNonQuery(cs, New String() {
            "DROP TABLE IF EXISTS sc_items",
            "CREATE TABLE sc_items (Id INT PRIMARY KEY, Name VARCHAR(20))",
            "INSERT INTO sc_items VALUES (7, 'seven')"}))

        Assert.Equal("seven", db.ExecuteScalar(cs, "SELECT Name FROM sc_items WHERE Id = 7"))
        ' A query that matches no row gives "", so Nothing on the next line can only mean a failed
        ' query.
        Assert.Equal("", db.ExecuteScalar(cs, "SELECT Name FROM sc_items WHERE Id = 8"))
        Assert.Null(db.ExecuteScalar(cs, "SELECT Name FROM sc_missing"))
        Assert.Equal("SELECT Name FROM sc_missing", db.LastDataError.GetException().HelpLink)
    End Sub

    <Fact>
    Public Sub ExecuteTransactionAppliesAllOrNone()
        Dim db = NewHelper()
        Dim cs = db.GetConnectionString()
        ' InnoDB is needed because MySQL's MyISAM engine has no transactions, so a rollback there
        ' would leave rows behind.
        Assert.True(db.ExecuteNonQuery(cs, New String() {
            "DROP TABLE IF EXISTS tx_items",
            "CREATE TABLE tx_items (Id INT PRIMARY KEY) ENGINE=InnoDB"}))

        ' An empty statement in the batch does not fail the transaction, and both inserts commit.
        Assert.True(db.ExecuteTransaction(cs, New String() {"INSERT INTO tx_items VALUES (1)", "", "INSERT INTO tx_items VALUES (2)"}))
        Assert.Equal(2, Count(db, "tx_items"))

        ' Inserting 1 again breaks the primary key, so the whole batch rolls back: row 3 is gone,
        ' the count stays 2, and HelpLink names the duplicate insert.
        Assert.False(db.ExecuteTransaction(cs, New String() {"INSERT INTO tx_items VALUES (3)", "INSERT INTO tx_items VALUES (1)"}))
        Assert.Equal("INSERT INTO tx_items VALUES (1)", db.LastDataError.GetException().HelpLink)
        Assert.Equal(2, Count(db, "tx_items"))
    End Sub

    <Fact>
    Public Sub ExecuteBinaryInsertStoresTheBytes()
        Dim db = NewHelper()
        Dim cs = db.GetConnectionString()
        Assert.True(db.ExecuteNonQuery(cs, New String() {
            "DROP TABLE IF EXISTS bin_items",
            "CREATE TABLE bin_items (Id INT PRIMARY KEY, Body LONGBLOB)",
            "INSERT INTO bin_items (Id) VALUES (1)"}))
        ' The 300 bytes run through every value from 0 to 255 and then 0 to 43 again, so the round
        ' trip checks every byte value.
        Dim data As Byte() = Enumerable.Range(0, 300).Select(Function(i) CByte(i Mod 256)).ToArray()

        ' @Body is bound to the byte array as a parameter rather than written into the SQL text.
        Assert.True(CBool(db.ExecuteBinaryInsert(cs, "UPDATE bin_items SET Body = @Body WHERE Id = 1", "@Body", data)))
        ' Reading the LONGBLOB back through ExecuteScalar yields a Byte() equal to the input.
        Assert.Equal(data, DirectCast(db.ExecuteScalar(cs, "SELECT Body FROM bin_items WHERE Id = 1"), Byte()))
        Assert.False(CBool(db.ExecuteBinaryInsert(cs, "UPDATE bin_missing SET Body = @Body WHERE Id = 1", "@Body", data)))
    End Sub

    <Fact>
    Public Sub ConnectionsOpenWithAGoodLoginOnly()
        Dim db = NewHelper()
        Assert.True(db.TestConnection())
        ' ExecuteConnection hands back an already open connection, which the caller closes and
        ' disposes.
        Dim conn = db.ExecuteConnection(db.GetConnectionString())
        Assert.Equal(ConnectionState.Open, conn.State)
        conn.Close()
        conn.Dispose()

        ' The login is read, changed and assigned back so that the helper uses the new password.
        Dim login = db.LoginInfo
        login.Password = "wrong"
        db.LoginInfo = login
        Assert.False(db.TestConnection())
        Assert.Null(db.ExecuteConnection(db.GetConnectionString()))
        ' A failed open gives Nothing and records an error whose HelpLink is empty, since no SQL
        ' statement was run.
        Assert.Equal("", db.LastDataError.GetException().HelpLink)
    End Sub

    <Fact>
    Public Sub GetConnectionStringFollowsTheDatabaseType()
        Dim login As New PeldaLinHelper.eLoginInfo With {.Server = "srv", .Database = "db", .UserName = "u", .Password = "p"}
        Dim db As New PeldaLinHelper
        ' SQL2005 and SQL2008 share one format, and UNKNOWN gives an empty string.
        Dim expected As New Dictionary(Of PeldaLinHelper.eDataBaseType, String) From {
            {PeldaLinHelper.eDataBaseType.SQL2K, "server=srv; User ID=u; Password=p; database=db; Trusted_Connection=False"},
            {PeldaLinHelper.eDataBaseType.SQL2005, "Data Source=srv;Initial Catalog=db;User ID=u;Password=p; Trusted_Connection = False"},
            {PeldaLinHelper.eDataBaseType.SQL2008, "Data Source=srv;Initial Catalog=db;User ID=u;Password=p; Trusted_Connection = False"},
            {PeldaLinHelper.eDataBaseType.SQLLOCALDB, "Server=srv;Integrated Security=true;AttachDbFileName=db;"},
            {PeldaLinHelper.eDataBaseType.MSACCESS, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=srv;User Id=u;Password=p;"},
            {PeldaLinHelper.eDataBaseType.ORACLE, "Provider=msdaora;Data Source=srv;User Id=u;Password=p;"},
            {PeldaLinHelper.eDataBaseType.MYSQL, "Server=srv;Database=db;Uid=u;Pwd=p;"},
            {PeldaLinHelper.eDataBaseType.ACCESS2K7, "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=srv;Jet OLEDB: Database Password=p;"},
            {PeldaLinHelper.eDataBaseType.SQLITE, "Data Source=srv;Version=3;Password=p;"},
            {PeldaLinHelper.eDataBaseType.UNKNOWN, ""}}
        ' The same login is reused with only DatabaseType changing; ServerPort is 0 here, so MYSQL
        ' has no Port part.
        For Each pair In expected
            login.DatabaseType = pair.Key
            db.LoginInfo = login
            Assert.Equal(pair.Value, db.GetConnectionString())
        Next

        login.DatabaseType = PeldaLinHelper.eDataBaseType.MYSQL
        ' Setting the port puts "Port=3307;" between Server and Database.
        login.ServerPort = 3307
        db.LoginInfo = login
        Assert.Equal("Server=srv;Port=3307;Database=db;Uid=u;Pwd=p;", db.GetConnectionString())

        ' UseDSN takes precedence over the MYSQL format and gives the ODBC DSN form, with
        ' lower-case uid and pwd.
        login.UseDSN = True
        db.LoginInfo = login
        Assert.Equal("DSN=srv;uid=u;pwd=p;", db.GetConnectionString())

        ' An explicit ConnectionString is returned as it is, even with UseDSN still True.
        login.ConnectionString = "Server=other;"
        db.LoginInfo = login
        Assert.Equal("Server=other;", db.GetConnectionString())
    End Sub

    <Fact>
    Public Sub TheOdbcRouteRunsThroughTheDsn()
        Dim db = NewHelper(useDsn:=True)
        Dim cs = db.GetConnectionString()
        Assert.True(db.TestConnection())
        Assert.True(db.ExecuteNonQuery(cs, New String() {
            "DROP TABLE IF EXISTS odbc_items",
            "CREATE TABLE odbc_items (Id INT PRIMARY KEY, Body LONGBLOB)",
            "INSERT INTO odbc_items (Id) VALUES (1), (2), (3)"}))
        ' TOP is rewritten into a limit on the ODBC route as well.
        Assert.Equal(2, db.ExecuteDataset(cs, "SELECT TOP 2 Id FROM odbc_items").Tables(0).Rows.Count)

        ' For MYSQL over ODBC the named marker becomes a positional "?".
        Dim data As Byte() = {1, 2, 3, 0, 255}
        Assert.True(CBool(db.ExecuteBinaryInsert(cs, "UPDATE odbc_items SET Body = @Body WHERE Id = 2", "@Body", data)))
        ' Reading back through fresh helpers without the DSN confirms that the bytes reached the
        ' same table by the other route.
        Assert.Equal(data, DirectCast(NewHelper().ExecuteScalar(NewHelper().GetConnectionString(), "SELECT Body FROM odbc_items WHERE Id = 2"), Byte()))

        ' An ODBC error, with its error records, comes back from LastDataError.
        Assert.False(db.ExecuteNonQuery(cs, "INSERT INTO odbc_missing VALUES (1)"))
        ' The kept exception keeps its provider type rather than becoming a general one.
        Assert.IsType(Of Odbc.OdbcException)(db.LastDataError.GetException())
    End Sub

    <Fact>
    Public Sub DataErrorGivesBackItsException()
        ' DataError wraps an exception; GetException rebuilds one of the same type with Message
        ' and HelpLink intact, while DataError.Message holds the original's ToString() text.
        Dim original As New InvalidOperationException("broken")
        original.HelpLink = "SELECT 1"
        Dim err As New DataError(original)
        Dim back = err.GetException()
        Assert.IsType(Of InvalidOperationException)(back)
        Assert.Equal("broken", back.Message)
        Assert.Equal("SELECT 1", back.HelpLink)
        Assert.Equal(original.ToString(), err.Message)

        ' Bytes of anything but an exception are refused, not rebuilt.
        Dim ms As New IO.MemoryStream
        ' A serialized Hashtable gives well-formed serialized bytes whose type is not an
        ' exception.
        Call New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Serialize(ms, New Collections.Hashtable From {{"key", 1}})
        ' Data is set directly here, without going through the constructor that takes an
        ' exception.
        Dim foreign As New DataError With {.Data = ms.ToArray()}
        Assert.Throws(Of Runtime.Serialization.SerializationException)(Function() foreign.GetException())
    End Sub

End Class
