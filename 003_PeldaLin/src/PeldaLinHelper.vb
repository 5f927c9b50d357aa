' Wraps ADO.NET data access for several database back ends behind one COM-visible class. Callers
' assign LoginInfo, build a connection string with GetConnectionString, and pass it with SQL text
' to an Execute method. That method picks an ODBC, OLE DB, MySQL or SqlClient provider from UseDSN
' and DatabaseType, rewrites the text through ConvertSQLSyntax, opens its own connection and
' records any failure in LastDataError. The schema helpers build catalog queries and run them
' through ExecuteDataset or ExecuteReader. Only ExecuteConnection and ExecuteReader leave a
' connection open on return; the other methods close theirs before a successful return.
Imports System.IO
Imports Microsoft.SqlServer



''' <summary>
''' AutoDual makes the class expose its public members to COM clients through a dual interface, and
''' the fixed Guid keeps the class identity the same each time it is registered.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual), System.Runtime.InteropServices.Guid("358E593B-27C2-484f-937E-CA9FAAEB6A4D")> _
Public Class PeldaLinHelper

    'Private base variables
    Public ReadOnly key() As Byte = New Byte(23) {}     ' placeholder: supply the 24-byte key
    Public ReadOnly iv() As Byte = New Byte(7) {}       ' placeholder: supply the 8-byte initialisation vector
    ''' <summary>
    ''' Holds the connection settings that every method reads on each call. GetConnectionString can
    ''' also write Server or Database back into it, so the values are not only caller-owned.
    ''' </summary>
    Private enumLoginInfo As eLoginInfo
    ''' <summary>
    ''' Backs the DataBaseType property only. The provider choice in the Execute methods and the
    ''' connection-string format both come from enumLoginInfo.DatabaseType, which is a separate
    ''' value and is not kept in step with this one.
    ''' </summary>
    Private intDataBaseType As Integer = eDataBaseType.SQL2K
    ''' <summary>
    ''' Seconds, copied onto each command's CommandTimeout just before execution. TestConnection
    ''' also appends this value as the SqlClient Connection Timeout.
    ''' </summary>
    Private intCommandTimeOut As Integer = 30
    ''' <summary>
    ''' Starts as an error built from an empty message, so LastDataError never reads as Nothing
    ''' before the first failure. Each failing call replaces it, and no successful call clears it.
    ''' </summary>
    Private oLastDataError As DataError = New DataError("")

    'Database enumerations
    Public Enum DataTypes
        dtBoolean = 0
        dtChar = 1
        dtVarChar = 2
        dtDateTime = 3
        dtMoney = 4
        dtNumeric = 5
        dtTinyInt = 6
    End Enum

    ''' <summary>
    ''' Drives both the connection-string format and the provider class. In the Execute methods, the
    ''' SQL Server values and any other value without its own Case fall to the SqlClient branch.
    ''' </summary>
    Public Enum eDataBaseType
        UNKNOWN = 0
        SQL2K = 1
        SQL2005 = 2
        MSACCESS = 3
        ORACLE = 4
        MYSQL = 5
        ACCESS2K7 = 6
        SQL2008 = 7
        SQLITE = 8
        SQLLOCALDB = 9
    End Enum
    'Database structures
    Public Structure eLoginInfo
        Dim Server As String
        Dim Database As String
        Dim UserName As String
        Dim Password As String
        Dim DatabaseType As eDataBaseType
        Dim UseTrustedConnection As Boolean
        ''' <summary>
        ''' Used only for MySQL without a DSN; 0 leaves the Port key out of the connection string.
        ''' </summary>
        Dim ServerPort As Integer
        ''' <summary>
        ''' When non-empty, GetConnectionString returns this text unchanged and ignores every other
        ''' field.
        ''' </summary>
        Property ConnectionString As String
        ''' <summary>
        ''' When True, every Execute method uses the ODBC classes whatever DatabaseType says, and
        ''' GetConnectionString treats Server as the DSN name.
        ''' </summary>
        Property UseDSN As Boolean
    End Structure

    ''' <summary>
    ''' GetTableFields fills one of these per column from the reader's schema table. It sets every
    ''' member except DefaultValue.
    ''' </summary>
    Public Structure ColumnDetail
        Dim ColumnName As String
        Dim DataType As String
        Dim Size As Integer
        Dim AllowNulls As Boolean
        Dim DefaultValue As String
        Dim NumericPrecision As Short
        Dim NumericScale As Short
        Dim IsIndexed As Boolean
    End Structure

    Public Enum SortDirections As Integer
        Unknown
        Ascending
        Descending
    End Enum

    'Database Properties
    Public Property LoginInfo() As eLoginInfo
        Get
            Return enumLoginInfo
        End Get
        Set(ByVal Value As eLoginInfo)
            ' Replaces the whole settings block, including any Server or Database value that
            ' GetConnectionString filled in earlier.
            enumLoginInfo = Value
        End Set
    End Property

    Public Property DataBaseType() As eDataBaseType
        Get
            ' The field holds a plain Integer, so any number stored through the setter comes back
            ' unchanged, even one that has no named member.
            Return CType(intDataBaseType, eDataBaseType)
        End Get

        Set(ByVal Value As eDataBaseType)
            intDataBaseType = Value
        End Set
    End Property

    Public Property CommandTimeOut() As Integer
        Get
            Return intCommandTimeOut
        End Get
        Set(ByVal Value As Integer)
            intCommandTimeOut = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the most recent failure from any method. It is not reset on success, so check a
    ''' method's return value before reading this.
    ''' </summary>
    Public Property LastDataError() As DataError
        Get
            Return oLastDataError
        End Get
        Set(ByVal Value As DataError)
            oLastDataError = Value
        End Set
    End Property

    Public Property SortDirection As SortDirections

    'Database Methods
    Function TestConnection() As Boolean
        Dim connstr As String
        Dim conn As Object
        Dim excp As Exception

        ' Built from LoginInfo, so calling this can also fill in a blank Server or Database as a
        ' side effect.
        connstr = GetConnectionString()
        conn = Nothing

        ' Uses the same provider choice as the Execute methods: ODBC whenever UseDSN is set;
        ' otherwise OLE DB for the Access and ORACLE types, the MySQL client for MYSQL, and
        ' SqlClient for the rest.
        If enumLoginInfo.UseDSN = True Then
            conn = New System.Data.Odbc.OdbcConnection(connstr)
        Else
            Select Case enumLoginInfo.DatabaseType
                Case eDataBaseType.MSACCESS
                    conn = New System.Data.OleDb.OleDbConnection(connstr)

                Case eDataBaseType.ORACLE
                    conn = New System.Data.OleDb.OleDbConnection(connstr)

                Case eDataBaseType.MYSQL
                    conn = New MySql.Data.MySqlClient.MySqlConnection(connstr)

                Case eDataBaseType.ACCESS2K7
                    conn = New System.Data.OleDb.OleDbConnection(connstr)

                Case eDataBaseType.SQLLOCALDB

                Case Else
                    ' For SqlClient only, pooling=false makes Open start a fresh physical
                    ' connection instead of taking one from the pool, so the test really reaches
                    ' the server. Connection Timeout reuses intCommandTimeOut; with the default 30
                    ' the string ends ";pooling=false;Connection Timeout=30;".
                    connstr &= ";pooling=false;Connection Timeout=" & intCommandTimeOut & ";"
                    conn = New System.Data.SqlClient.SqlConnection(connstr)

            End Select
        End If


        Try

            ' Opening is the whole test; no SQL is sent. Success closes and disposes the
            ' connection and reports True.
            conn.Open()

            conn.Close()
            conn.Dispose()

            Return True

        Catch excp
            ' The error is kept in LastDataError and the method returns False instead of throwing.
            oLastDataError = New DataError(excp)

            ' A failed Open normally leaves the connection closed, so the close and dispose here
            ' only run if it did open.
            If conn.State = ConnectionState.Open Then
                conn.Close()
                conn.Dispose()
            End If

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Returns an open provider connection typed as Object. The caller then owns it and must close
    ''' and dispose it. An Open failure returns Nothing and sets LastDataError.
    ''' </summary>
    Function ExecuteConnection(ByVal connstr As String) As Object
        Dim conn As Object = Nothing
        Dim excp As Exception

        Try
            If enumLoginInfo.UseDSN = True Then
                conn = New System.Data.Odbc.OdbcConnection(connstr)
            Else
                Select Case enumLoginInfo.DatabaseType
                    Case eDataBaseType.MSACCESS
                        conn = New System.Data.OleDb.OleDbConnection(connstr)

                    Case eDataBaseType.ORACLE
                        conn = New System.Data.OleDb.OleDbConnection(connstr)

                    Case eDataBaseType.MYSQL
                        conn = New MySql.Data.MySqlClient.MySqlConnection(connstr)

                    Case eDataBaseType.ACCESS2K7
                        conn = New System.Data.OleDb.OleDbConnection(connstr)

                    Case eDataBaseType.SQLLOCALDB

                    Case Else
                        conn = New System.Data.SqlClient.SqlConnection(connstr)

                End Select
            End If

            Try
                conn.Open()

                ' The connection is left open on purpose, because it is the result.
                Return conn

            Catch excp
                ' No SQL is involved here, so HelpLink is blanked. The other Execute methods store
                ' the failing SQL text in HelpLink before wrapping the exception.
                excp.HelpLink = ""
                oLastDataError = New DataError(excp)

                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
                conn.Dispose()
                Return Nothing

            End Try
        Catch excp
            ' Failures while constructing the provider object, outside the inner Try, reach the
            ' caller as exceptions instead of a Nothing result.
            Throw excp
        End Try

    End Function

    ''' <summary>
    ''' StartRecord 0 with MaxRecords 0 makes Fill load every row, starting at the first, into a
    ''' table named "Default".
    ''' </summary>
    Function ExecuteDataset(ByVal connstr As String, ByVal sql As String) As DataSet
        Return ExecuteDataset(connstr, sql, "DefaultDataSetName", 0, 0, "Default")
    End Function

    ''' <summary>
    ''' Paging form. For example, StartRecord 20 and MaxRecords 10 load rows 21 to 30 of the result
    ''' into table "Default". The adapter still reads past the 20 skipped rows on the server side.
    ''' </summary>
    Function ExecuteDataset(ByVal connstr As String, ByVal sql As String, ByVal StartRecord As Integer, ByVal MaxRecords As Integer) As DataSet
        Return ExecuteDataset(connstr, sql, "DefaultDataSetName", StartRecord, MaxRecords, "Default")
    End Function

    ''' <summary>
    ''' Same as the two-argument form, but names the DataSet itself.
    ''' </summary>
    Function ExecuteDataset(ByVal connstr As String, ByVal sql As String, ByVal DataSetName As String) As DataSet
        Return ExecuteDataset(connstr, sql, DataSetName, 0, 0, "Default")
    End Function

    '!!!!THIS IS THE NEW CLEANER PREFERED METHOD OF EXECUTING A DATA SET !!!!!
    Function ExecuteDataset(ByVal connstr As String, ByVal sql As String, ByVal DataSetName As String, ByVal StartRecord As Integer, ByVal MaxRecords As Integer, ByVal SourceTable As String) As DataSet
        ' conn is late-bound as Object so that one Open and Close path serves every provider. The
        ' typed variables exist only to build the matching adapter.
        Dim conn As Object = Nothing
        Dim sqlConn As System.Data.SqlClient.SqlConnection = Nothing
        Dim oleConn As System.Data.OleDb.OleDbConnection = Nothing
        Dim mysqlConn As MySql.Data.MySqlClient.MySqlConnection = Nothing
        Dim odbcConn As System.Data.Odbc.OdbcConnection = Nothing
        Dim tmpAdapter As Object = Nothing
        Dim tmpDataSet As DataSet
        Dim excp As Exception

        Try

            ' Rewriting happens before the adapter is built, so the adapter's SelectCommand
            ' carries the converted text.
            sql = ConvertSQLSyntax(sql)

            If enumLoginInfo.UseDSN = True Then
                odbcConn = New System.Data.Odbc.OdbcConnection(connstr)
                tmpAdapter = New System.Data.Odbc.OdbcDataAdapter(sql, odbcConn)
                conn = odbcConn
            Else
                Select Case enumLoginInfo.DatabaseType
                    Case eDataBaseType.MSACCESS
                        oleConn = New System.Data.OleDb.OleDbConnection(connstr)
                        tmpAdapter = New System.Data.OleDb.OleDbDataAdapter(sql, oleConn)
                        conn = oleConn

                    Case eDataBaseType.ORACLE
                        oleConn = New System.Data.OleDb.OleDbConnection(connstr)
                        tmpAdapter = New System.Data.OleDb.OleDbDataAdapter(sql, oleConn)
                        conn = oleConn

                    Case eDataBaseType.MYSQL
                        mysqlConn = New MySql.Data.MySqlClient.MySqlConnection(connstr)
                        tmpAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter(sql, mysqlConn)
                        conn = mysqlConn

                    Case eDataBaseType.ACCESS2K7
                        oleConn = New System.Data.OleDb.OleDbConnection(connstr)
                        tmpAdapter = New System.Data.OleDb.OleDbDataAdapter(sql, oleConn)
                        conn = oleConn

                    Case eDataBaseType.SQLLOCALDB

                    Case Else
                        sqlConn = New System.Data.SqlClient.SqlConnection(connstr)
                        tmpAdapter = New System.Data.SqlClient.SqlDataAdapter(sql, sqlConn)
                        conn = sqlConn

                End Select
            End If

            ' DataSetName names the DataSet; SourceTable, passed to Fill, names the table inside
            ' it.
            tmpDataSet = New DataSet(DataSetName)

            ' Late-bound access to the adapter's SelectCommand applies the timeout for whichever
            ' provider was chosen.
            tmpAdapter.SelectCommand.CommandTimeout = intCommandTimeOut

            Try
                ' The connection is opened explicitly and closed right after Fill, so it is not
                ' held while the caller works with the DataSet.
                conn.open()
                ' Fill skips StartRecord rows, then loads up to MaxRecords rows into the table
                ' named SourceTable; a MaxRecords of 0 means no limit.
                tmpAdapter.Fill(tmpDataSet, StartRecord, MaxRecords, SourceTable)

                tmpAdapter.Dispose()

                conn.Close()

                Return tmpDataSet

            Catch excp
                ' HelpLink carries the converted SQL, not the caller's original text, so it shows
                ' exactly what the server saw.
                excp.HelpLink = sql
                oLastDataError = New DataError(excp)

                tmpAdapter.Dispose()

                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
                conn.Dispose()

                ' Unlike ExecuteReader and ExecuteNonQuery, a failed fill both records
                ' LastDataError and rethrows, so callers must catch the exception.
                Throw excp

            End Try

        Catch excp
            Throw excp
        End Try

    End Function

    ''' <summary>
    ''' The connection stays open after returning because the reader needs it; closing the
    ''' reader closes it. On failure it returns Nothing, with the error in LastDataError.
    ''' </summary>
    Function ExecuteReader(ByVal connstr As String, ByVal sql As String) As SqlClient.SqlDataReader
        ' conn and comd are late-bound so the same Open and ExecuteReader calls work for each
        ' provider branch below.
        Dim conn As Object = Nothing
        Dim comd As Object = Nothing
        Dim rdr As SqlClient.SqlDataReader
        Dim excp As Exception

        Try

            sql = ConvertSQLSyntax(sql)

            If enumLoginInfo.UseDSN = True Then
                conn = New System.Data.Odbc.OdbcConnection(connstr)
                comd = New System.Data.Odbc.OdbcCommand(sql, conn)
            Else
                Select Case enumLoginInfo.DatabaseType
                    ' Both Access types share the OLE DB branch, because the connection string
                    ' already names the provider.
                    Case eDataBaseType.MSACCESS, eDataBaseType.ACCESS2K7
                        conn = New System.Data.OleDb.OleDbConnection(connstr)
                        comd = New System.Data.OleDb.OleDbCommand(sql, conn)

                    Case eDataBaseType.ORACLE
                        conn = New System.Data.OleDb.OleDbConnection(connstr)
                        comd = New System.Data.OleDb.OleDbCommand(sql, conn)

                    Case eDataBaseType.MYSQL
                        conn = New MySql.Data.MySqlClient.MySqlConnection(connstr)
                        comd = New MySql.Data.MySqlClient.MySqlCommand(sql, conn)

                    Case eDataBaseType.SQLLOCALDB

                    Case Else
                        conn = New System.Data.SqlClient.SqlConnection(connstr)
                        comd = New System.Data.SqlClient.SqlCommand(sql, conn)

                End Select
            End If

            Try
                conn.open()
                ' The timeout is set after Open and before execution, so it limits the query
                ' itself, not the connection attempt.
                comd.CommandTimeout = intCommandTimeOut

                ' The command object is not disposed on success; the reader returned to the caller
                ' is the only handle left.
                rdr = comd.ExecuteReader(CommandBehavior.CloseConnection)

                Return rdr

            Catch excp
                ' The converted SQL goes into HelpLink so that LastDataError shows the failing
                ' statement.
                excp.HelpLink = sql
                oLastDataError = New DataError(excp)

                comd.Dispose()

                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
                conn.Dispose()
                Return Nothing

            End Try
        Catch excp
            Throw excp
        End Try

    End Function


    ''' <summary>
    ''' Runs one statement and discards the affected-row count. Returns True on success, or False
    ''' with LastDataError set when Open or execution fails. Errors while building the provider
    ''' objects are rethrown instead.
    ''' </summary>
    Function ExecuteNonQuery(ByVal connstr As String, ByVal sql As String) As Boolean
        Dim conn As Object = Nothing
        Dim comd As Object = Nothing
        Dim excp As Exception

        Try

            sql = ConvertSQLSyntax(sql)

            If enumLoginInfo.UseDSN = True Then
                conn = New System.Data.Odbc.OdbcConnection(connstr)
                comd = New System.Data.Odbc.OdbcCommand(sql, conn)
            Else
                Select Case enumLoginInfo.DatabaseType
                    Case eDataBaseType.MSACCESS, eDataBaseType.ACCESS2K7
                        conn = New System.Data.OleDb.OleDbConnection(connstr)
                        comd = New System.Data.OleDb.OleDbCommand(sql, conn)

                    Case eDataBaseType.ORACLE
                        conn = New System.Data.OleDb.OleDbConnection(connstr)
                        comd = New System.Data.OleDb.OleDbCommand(sql, conn)

                    Case eDataBaseType.MYSQL
                        conn = New MySql.Data.MySqlClient.MySqlConnection(connstr)
                        comd = New MySql.Data.MySqlClient.MySqlCommand(sql, conn)

                    Case eDataBaseType.SQLLOCALDB

                    Case Else
                        conn = New System.Data.SqlClient.SqlConnection(connstr)
                        comd = New System.Data.SqlClient.SqlCommand(sql, conn)

                End Select
            End If

            Try
                ' Open sits inside the inner Try, so a refused connection also returns False
                ' instead of throwing.
                conn.Open()

                comd.CommandTimeout = intCommandTimeOut

                ' The affected-row count is not returned, so a statement that matches no rows
                ' still reports True.
                comd.ExecuteNonQuery()

                comd.Dispose()
                conn.Close()
                conn.Dispose()

                Return True

            Catch excp
                excp.HelpLink = sql
                oLastDataError = New DataError(excp)

                comd.Dispose()

                ' Only closes if Open succeeded; Dispose runs in every case.
                If conn.state = ConnectionState.Open Then
                    conn.close()
                End If
                conn.Dispose()
                Return False

            End Try
        Catch excp
            Throw excp
        End Try

    End Function

    ''' <summary>
    ''' Runs the statements one by one over a single connection without a transaction. A failure
    ''' stops the loop but leaves earlier statements applied. For example, with three statements
    ''' where the second fails, the first stays in the database, the third never runs, and the
    ''' result is False.
    ''' </summary>
    Function ExecuteNonQuery(ByVal connstr As String, ByVal sql() As String) As Boolean
        Dim conn As Object = Nothing
        Dim comd As Object = Nothing
        Dim excp As Exception

        Try
            If enumLoginInfo.UseDSN = True Then
                conn = New System.Data.Odbc.OdbcConnection(connstr)
            Else
                Select Case enumLoginInfo.DatabaseType
                    Case eDataBaseType.MSACCESS, eDataBaseType.ACCESS2K7
                        conn = New System.Data.OleDb.OleDbConnection(connstr)

                    Case eDataBaseType.ORACLE
                        conn = New System.Data.OleDb.OleDbConnection(connstr)

                    Case eDataBaseType.MYSQL
                        conn = New MySql.Data.MySqlClient.MySqlConnection(connstr)

                    Case eDataBaseType.SQLLOCALDB

                    Case Else
                        conn = New System.Data.SqlClient.SqlConnection(connstr)

                End Select
            End If

            ' One Open serves every statement in the array, which saves reconnecting for each one.
            conn.Open()

            Dim i As Integer
            ' An empty array (upper bound -1) skips the loop and returns True after just opening
            ' and closing the connection. A Nothing array throws here and lands in the outer
            ' Catch, which returns False.
            For i = 0 To sql.GetUpperBound(0)

                ' Writes the converted text back into the caller's array, so after the call the
                ' caller sees the rewritten statements.
                sql(i) = ConvertSQLSyntax(sql(i))

                If enumLoginInfo.UseDSN = True Then
                    comd = New System.Data.Odbc.OdbcCommand(sql(i), conn)
                Else
                    Select Case enumLoginInfo.DatabaseType
                        Case eDataBaseType.MSACCESS, eDataBaseType.ACCESS2K7
                            comd = New System.Data.OleDb.OleDbCommand(sql(i), conn)
                        Case eDataBaseType.ORACLE
                            comd = New System.Data.OleDb.OleDbCommand(sql(i), conn)
                        Case eDataBaseType.MYSQL
                            comd = New MySql.Data.MySqlClient.MySqlCommand(sql(i), conn)
                        Case eDataBaseType.SQLLOCALDB

                        Case Else
                            comd = New System.Data.SqlClient.SqlCommand(sql(i), conn)
                    End Select
                End If

                Try
                    comd.CommandTimeout = intCommandTimeOut
                    comd.ExecuteNonQuery()
                    comd.Dispose()
                Catch excp
                    ' HelpLink records the single statement that failed, not the whole batch.
                    excp.HelpLink = sql(i)
                    oLastDataError = New DataError(excp)

                    comd.Dispose()

                    If conn.state = ConnectionState.Open Then
                        conn.close()
                    End If
                    conn.Dispose()
                    Return False
                End Try
            Next i

            conn.Close()
            conn.Dispose()

            Return True

        Catch excp
            ' Failures before the loop, such as opening the connection, land here and return
            ' False with the error in LastDataError.
            oLastDataError = New DataError(excp)
            If Not IsNothing(conn) Then
                If conn.state = ConnectionState.Open Then
                    conn.close()
                End If
                conn.Dispose()
            End If
            Return False
        End Try

    End Function

    ' Return the first occurence of a column in a table row returned using select
    Function ExecuteScalar(ByVal connstr As String, ByVal sql As String) As Object
        Dim conn As Object = Nothing
        Dim comd As Object = Nothing
        Dim excp As Exception
        Dim ReturnValue As Object

        Try

            sql = ConvertSQLSyntax(sql)

            If enumLoginInfo.UseDSN = True Then
                conn = New System.Data.Odbc.OdbcConnection(connstr)
                comd = New System.Data.Odbc.OdbcCommand(sql, conn)
            Else
                Select Case enumLoginInfo.DatabaseType
                    Case eDataBaseType.MSACCESS, eDataBaseType.ACCESS2K7
                        conn = New System.Data.OleDb.OleDbConnection(connstr)
                        comd = New System.Data.OleDb.OleDbCommand(sql, conn)

                    Case eDataBaseType.ORACLE
                        conn = New System.Data.OleDb.OleDbConnection(connstr)
                        comd = New System.Data.OleDb.OleDbCommand(sql, conn)

                    Case eDataBaseType.MYSQL
                        conn = New MySql.Data.MySqlClient.MySqlConnection(connstr)
                        comd = New MySql.Data.MySqlClient.MySqlCommand(sql, conn)

                    Case eDataBaseType.SQLLOCALDB

                    Case Else
                        conn = New System.Data.SqlClient.SqlConnection(connstr)
                        comd = New System.Data.SqlClient.SqlCommand(sql, conn)

                End Select
            End If

            ' Open is inside the only Try, so connection failures also end in the Catch below with
            ' a Nothing result.
            conn.Open()

            comd.CommandTimeout = intCommandTimeOut

            ReturnValue = comd.ExecuteScalar()

            comd.Dispose()
            conn.Close()
            conn.Dispose()

            ' Converts the no-row case into an empty string so callers can tell it apart from the
            ' Nothing returned on error.
            If ReturnValue Is Nothing Then

                ReturnValue = ""

            End If

            Return ReturnValue

        Catch excp
            excp.HelpLink = sql
            oLastDataError = New DataError(excp)

            ' comd or conn is still Nothing when the failure came from the conversion step, hence
            ' the guards. Dispose also closes an open ADO.NET connection.
            If Not IsNothing(comd) Then
                comd.Dispose()
            End If
            If Not IsNothing(conn) Then
                conn.Dispose()
            End If
            Return Nothing
        End Try

    End Function

    ' Return the ID of a record just inserted for back end databases which support this function
    Function ExecuteCommand(ByVal connstr As String, ByVal sql As String) As Object
        Dim conn As Object = Nothing
        Dim comd As Object = Nothing
        Dim excp As Exception
        ' The provider parameter created below is overwritten by the one that Parameters.Add
        ' returns, so only the added parameter is used.
        Dim returnvalue As Object = Nothing
        Dim cmd As Data.SqlClient.SqlCommand = Nothing
        Dim sqlconn As Data.SqlClient.SqlConnection = Nothing
        Dim sqlReturnParam As Data.SqlClient.SqlParameter = Nothing


        Try

            sql = ConvertSQLSyntax(sql)

            If enumLoginInfo.UseDSN = True Then
                conn = New System.Data.Odbc.OdbcConnection(connstr)
                comd = New System.Data.Odbc.OdbcCommand
                returnvalue = New System.Data.Odbc.OdbcParameter
            Else
                Select Case enumLoginInfo.DatabaseType
                    Case eDataBaseType.MSACCESS, eDataBaseType.ACCESS2K7
                        conn = New System.Data.OleDb.OleDbConnection(connstr)
                        comd = New System.Data.OleDb.OleDbCommand
                        returnvalue = New System.Data.OleDb.OleDbParameter

                    Case eDataBaseType.ORACLE
                        conn = New System.Data.OleDb.OleDbConnection(connstr)
                        comd = New System.Data.OleDb.OleDbCommand
                        returnvalue = New System.Data.OleDb.OleDbParameter

                    Case eDataBaseType.MYSQL
                        conn = New MySql.Data.MySqlClient.MySqlConnection(connstr)
                        comd = New MySql.Data.MySqlClient.MySqlCommand
                        returnvalue = New MySql.Data.MySqlClient.MySqlParameter

                    Case eDataBaseType.SQLLOCALDB

                    Case Else
                        conn = New System.Data.SqlClient.SqlConnection(connstr)
                        comd = New System.Data.SqlClient.SqlCommand
                        ' For the SqlClient branch, a second typed connection and command are
                        ' built. The SQL2008 path below uses these typed objects.
                        sqlconn = New System.Data.SqlClient.SqlConnection(connstr)
                        cmd = New Data.SqlClient.SqlCommand

                End Select
            End If

            Dim rtnValue As Object = Nothing

            ' Only SQL2008 takes the typed path; every other type, including SQL2K and SQL2005,
            ' runs through the late-bound conn and comd.
            Select Case enumLoginInfo.DatabaseType
                Case eDataBaseType.SQL2008
                    sqlconn.Open()
                    cmd.Connection = sqlconn
                    cmd.CommandText = sql
                    cmd.CommandType = CommandType.StoredProcedure
                    cmd.CommandTimeout = intCommandTimeOut
                    ' A ReturnValue parameter receives the integer from the procedure's RETURN
                    ' statement, not a result-set value.
                    sqlReturnParam = cmd.Parameters.Add("@Return", SqlDbType.Int)
                    sqlReturnParam.Direction = ParameterDirection.ReturnValue
                    cmd.ExecuteNonQuery()
                    ' The parameter is read only after ExecuteNonQuery completes, because that is
                    ' when the provider fills output and return values.
                    rtnValue = cmd.Parameters("@Return").Value
                    sqlconn.Close()

                Case Else
                    conn.Open()

                    comd.Connection = conn
                    comd.CommandText = sql
                    comd.CommandType = CommandType.StoredProcedure

                    comd.CommandTimeout = intCommandTimeOut

                    ' Parameters.Add on the late-bound collection returns the parameter that was
                    ' added, which is kept so its Direction can be set.
                    returnvalue = comd.Parameters.Add("@Return", SqlDbType.Int)
                    returnvalue.Direction = ParameterDirection.ReturnValue

                    comd.ExecuteNonQuery()

                    rtnValue = comd.Parameters("@Return").Value
                    conn.close()
            End Select

            Return rtnValue

        Catch excp
            ' The procedure name goes into HelpLink for LastDataError; both connection objects are
            ' disposed if they exist.
            excp.HelpLink = sql
            oLastDataError = New DataError(excp)
            If Not IsNothing(conn) Then
                conn.Dispose()
            End If
            If Not IsNothing(sqlconn) Then
                sqlconn.Dispose()
            End If
            Return Nothing
        End Try

    End Function

    ' Insert a variable of type binary object (used to store files in the database)

    Function ExecuteBinaryInsert(ByVal connstr As String, ByVal sql As String, ByVal variable As String, ByVal data() As Byte) As Object
        Dim conn As Object = Nothing
        Dim comd As Object = Nothing
        Dim param As Object = Nothing
        Dim returnvalue As Object = Nothing
        Dim excp As Exception

        Try

            sql = ConvertSQLSyntax(sql)

            If enumLoginInfo.UseDSN = True Then
                conn = New System.Data.Odbc.OdbcConnection(connstr)
                ' for MYSQL all the fields are instead a '?'
                If enumLoginInfo.DatabaseType = eDataBaseType.MYSQL Then
                    Dim objMemoryStream As New MemoryStream(data)
                    Dim objBinaryReader As New BinaryReader(objMemoryStream)
                    ' Takes the text from the first "@" up to the next space as the placeholder
                    ' name. For example, "UPDATE Docs SET Body = @Body WHERE Id = 5" yields
                    ' "@Body", and the statement becomes "UPDATE Docs SET Body = ? WHERE Id = 5".
                    ' The name must be followed by a space, or the cut takes extra characters or
                    ' throws when no space follows.
                    Dim fieldName As String = sql.Substring(sql.IndexOf("@"))
                    fieldName = fieldName.Substring(0, fieldName.IndexOf(" "))
                    fieldName = fieldName.Trim
                    ' Replace swaps every occurrence of that name, not just the first one.
                    sql = sql.Replace(fieldName, "?")
                    ' ODBC binds "?" markers by position, so the parameter name only needs to be
                    ' present, without its "@".
                    variable = variable.Replace("@", "")

                    comd = New System.Data.Odbc.OdbcCommand(sql, conn)
                    param = New System.Data.Odbc.OdbcParameter(variable, objBinaryReader.ReadBytes(objMemoryStream.Length))

                    objBinaryReader.Close()
                    objMemoryStream.Close()

                Else
                    comd = New System.Data.Odbc.OdbcCommand(sql, conn)
                    ' Each branch builds the same shape: an input parameter that is not nullable,
                    ' with Size equal to data.Length and the bytes as its value. Only the binary
                    ' type changes per provider.
                    param = New System.Data.Odbc.OdbcParameter(variable, Odbc.OdbcType.Image, data.Length, ParameterDirection.Input, False, 0, 0, Nothing, DataRowVersion.Current, data)
                End If
            Else
                Select Case enumLoginInfo.DatabaseType
                    Case eDataBaseType.MSACCESS, eDataBaseType.ACCESS2K7
                        conn = New System.Data.OleDb.OleDbConnection(connstr)
                        comd = New System.Data.OleDb.OleDbCommand(sql, conn)
                        param = New System.Data.OleDb.OleDbParameter(variable, OleDb.OleDbType.LongVarBinary, data.Length, ParameterDirection.Input, False, 0, 0, Nothing, DataRowVersion.Current, data)

                    Case eDataBaseType.ORACLE
                        conn = New System.Data.OleDb.OleDbConnection(connstr)
                        comd = New System.Data.OleDb.OleDbCommand(sql, conn)
                        param = New System.Data.OleDb.OleDbParameter(variable, OleDb.OleDbType.LongVarBinary, data.Length, ParameterDirection.Input, False, 0, 0, Nothing, DataRowVersion.Current, data)

                    Case eDataBaseType.MYSQL
                        conn = New MySql.Data.MySqlClient.MySqlConnection(connstr)
                        comd = New MySql.Data.MySqlClient.MySqlCommand(sql, conn)
                        param = New MySql.Data.MySqlClient.MySqlParameter(variable, MySql.Data.MySqlClient.MySqlDbType.LongBlob, data.Length, ParameterDirection.Input, False, 0, 0, Nothing, DataRowVersion.Current, data)

                    ' Unlike the other Execute methods, this Case Else also catches SQLLOCALDB, so
                    ' that type gets a SqlClient connection here.
                    Case Else
                        conn = New System.Data.SqlClient.SqlConnection(connstr)
                        comd = New System.Data.SqlClient.SqlCommand(sql, conn)
                        param = New System.Data.SqlClient.SqlParameter(variable, System.Data.SqlDbType.Image, data.Length, ParameterDirection.Input, False, 0, 0, Nothing, DataRowVersion.Current, data)

                End Select
            End If

            ' The parameter is added before Open and Prepare, so Prepare sees its type and size.
            comd.Parameters.add(param)

            conn.Open()
            comd.CommandTimeout = intCommandTimeOut

            ' Prepare needs an open connection, which is why it follows Open.
            comd.Prepare()
            comd.ExecuteNonQuery()

            comd.Dispose()
            conn.Close()
            conn.Dispose()

            Return True

        Catch excp
            ' The text stored in HelpLink is the converted SQL, including any "?" substitution.
            excp.HelpLink = sql
            oLastDataError = New DataError(excp)
            If Not IsNothing(comd) Then
                comd.Dispose()
            End If
            If Not IsNothing(conn) Then
                conn.Dispose()
            End If
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Runs every statement in one transaction on one connection. The first failure rolls back all
    ''' earlier statements and returns False; Commit runs only after the whole array succeeds. For
    ''' example, if the third of three statements fails, the first two are undone too.
    ''' </summary>
    Function ExecuteTransaction(ByVal connstr As String, ByVal sql() As String) As Boolean
        Dim conn As Object = Nothing
        Dim comd As Object = Nothing
        Dim trans As Object = Nothing

        Dim excp As Exception

        Try

            If enumLoginInfo.UseDSN = True Then
                conn = New System.Data.Odbc.OdbcConnection(connstr)
            Else
                Select Case enumLoginInfo.DatabaseType
                    Case eDataBaseType.MSACCESS, eDataBaseType.ACCESS2K7
                        conn = New System.Data.OleDb.OleDbConnection(connstr)

                    Case eDataBaseType.ORACLE
                        conn = New System.Data.OleDb.OleDbConnection(connstr)
                    Case eDataBaseType.MYSQL
                        conn = New MySql.Data.MySqlClient.MySqlConnection(connstr)

                    Case eDataBaseType.SQLLOCALDB

                    Case Else
                        conn = New System.Data.SqlClient.SqlConnection(connstr)
                End Select
            End If

            conn.Open()
            ' BeginTransaction is called late-bound, so each provider returns its own transaction
            ' type, which is passed to every command below.
            trans = conn.BeginTransaction

            Dim i As Integer
            For i = 0 To sql.GetUpperBound(0)

                ' Like the other array method, this writes the converted text back into the
                ' caller's array.
                sql(i) = ConvertSQLSyntax(sql(i))

                ' For databases which do not support empty SQL Strings within a transaction (Oracle for sure!)
                If sql(i) <> "" And Not IsNothing(sql(i)) Then

                    If enumLoginInfo.UseDsn = True Then
                        comd = New System.Data.Odbc.OdbcCommand(sql(i), conn, trans)
                    Else
                        Select Case enumLoginInfo.DatabaseType
                            Case eDataBaseType.MSACCESS, eDataBaseType.ACCESS2K7
                                comd = New System.Data.OleDb.OleDbCommand(sql(i), conn, trans)
                            Case eDataBaseType.ORACLE
                                comd = New System.Data.OleDb.OleDbCommand(sql(i), conn, trans)
                            Case eDataBaseType.MYSQL
                                comd = New MySql.Data.MySqlClient.MySqlCommand(sql(i), conn, trans)
                            Case eDataBaseType.SQLLOCALDB

                            Case Else
                                comd = New System.Data.SqlClient.SqlCommand(sql(i), conn, trans)
                        End Select
                    End If

                    Try

                        comd.CommandTimeout = intCommandTimeOut

                        comd.ExecuteNonQuery()

                        comd.Dispose()

                    Catch excp
                        ' HelpLink names the single statement that failed.
                        excp.HelpLink = sql(i)
                        oLastDataError = New DataError(excp)

                        comd.Dispose()
                        ' Rollback runs before the connection is closed, because it needs the open
                        ' connection that owns the transaction.
                        trans.Rollback()

                        If conn.state = ConnectionState.Open Then
                            conn.close()
                        End If
                        conn.Dispose()

                        Return False
                    End Try

                End If

            Next i

            ' Commit only runs after every statement in the loop has succeeded.
            trans.Commit()

            conn.Close()
            conn.Dispose()

            Return True

        Catch excp
            ' Failures in Open, BeginTransaction, syntax conversion or Commit land here and
            ' return False with the error in LastDataError.
            oLastDataError = New DataError(excp)
            If Not IsNothing(conn) Then

                If conn.state = ConnectionState.Open Then
                    conn.close()
                End If
                conn.Dispose()

            End If
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds a connection string from LoginInfo. The order decides the result: an explicit
    ''' ConnectionString wins, then UseDSN, then the per-type format below. A type with no Case
    ''' returns "".
    ''' </summary>
    Function GetConnectionString() As String
        If enumLoginInfo.ConnectionString <> "" Then
            ' scenerio added becasue of sql Localdb/EXpress database sturcture

            Return enumLoginInfo.ConnectionString
        End If
        If enumLoginInfo.UseDSN Then
            ' With UseDSN, Server holds the DSN name. For example, Server "Sales", UserName "u"
            ' and Password "p" give "DSN=Sales;uid=u;pwd=p;".
            Return "DSN=" & enumLoginInfo.Server & ";uid=" & enumLoginInfo.UserName & ";pwd=" & enumLoginInfo.Password & ";"
        End If
        ' Database should default to Servername for Access

        If enumLoginInfo.Server = "" And enumLoginInfo.Database <> "" Then
            enumLoginInfo.Server = enumLoginInfo.Database
        Else
            If enumLoginInfo.Database = "" And enumLoginInfo.Server <> "" Then
                enumLoginInfo.Database = enumLoginInfo.Server
            End If
        End If

        Select Case enumLoginInfo.DatabaseType

            Case eDataBaseType.SQL2K

                If enumLoginInfo.UseDSN Then
                    Return ""
                Else
                    ' Booleans concatenate as "True" or "False". For example, Server "db1" with no
                    ' Database gives "server=db1; User ID=...; database=db1;
                    ' Trusted_Connection=False".
                    Return "server=" & enumLoginInfo.Server & "; User ID=" & enumLoginInfo.UserName _
                            & "; Password=" & enumLoginInfo.Password & "; database=" & enumLoginInfo.Database _
                            & "; Trusted_Connection=" & enumLoginInfo.UseTrustedConnection
                End If


            Case eDataBaseType.SQL2005, eDataBaseType.SQL2008
                If enumLoginInfo.UseDSN Then
                    Return ""
                Else
                    Return "Data Source=" & enumLoginInfo.Server & ";Initial Catalog=" & enumLoginInfo.Database & ";User ID=" & enumLoginInfo.UserName & ";Password=" & enumLoginInfo.Password & "; Trusted_Connection = " & enumLoginInfo.UseTrustedConnection
                End If

            Case eDataBaseType.SQLLOCALDB
                If enumLoginInfo.UseDSN Then
                    Return ""
                Else
                    ' Integrated security is always on for this type, and Database is used as the
                    ' file to attach.
                    Return "Server=" & enumLoginInfo.Server & ";Integrated Security=true;AttachDbFileName=" & enumLoginInfo.Database & ";"
                End If

            Case eDataBaseType.MSACCESS
                If enumLoginInfo.UseDSN Then
                    Return ""
                Else
                    ' A blank UserName makes Password the database password; otherwise the two are
                    ' sent as a user-level login.
                    If enumLoginInfo.UserName = "" Then

                        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & enumLoginInfo.Server & ";Jet OLEDB:Database Password=" & enumLoginInfo.Password & ";"

                    Else

                        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & enumLoginInfo.Server & ";User Id=" & enumLoginInfo.UserName & ";Password=" & enumLoginInfo.Password & ";"

                    End If
                End If

            Case eDataBaseType.ORACLE

                If enumLoginInfo.UseDSN Then
                    Return ""
                Else
                    ' With a trusted connection, no user or password is sent, and Persist Security
                    ' Info=False is added.
                    If enumLoginInfo.UseTrustedConnection Then
                        Return "Provider=msdaora;Data Source=" & enumLoginInfo.Server _
                            & ";Persist Security Info=False;Integrated Security=Yes;"
                    Else
                        Return "Provider=msdaora;Data Source=" & enumLoginInfo.Server _
                               & ";User Id=" & enumLoginInfo.UserName _
                               & ";Password=" & enumLoginInfo.Password & ";"
                    End If
                End If

            Case eDataBaseType.MYSQL

                If enumLoginInfo.UseDSN Then
                    Return "Provider=MySQLProv;Data Source=" & enumLoginInfo.Server _
                            & ";User Id=" & enumLoginInfo.UserName _
                            & ";Password=" & enumLoginInfo.Password & ";"
                Else
                    ' Port 0 leaves the key out. For example, Server "h" with port 3307 gives
                    ' "Server=h;Port=3307;Database=...".
                    If enumLoginInfo.ServerPort = 0 Then
                        Return "Server=" & enumLoginInfo.Server & ";Database=" & enumLoginInfo.Database _
                        & ";Uid=" & enumLoginInfo.UserName & ";Pwd=" & enumLoginInfo.Password & ";"
                    Else
                        Return "Server=" & enumLoginInfo.Server & ";Port=" & enumLoginInfo.ServerPort & ";Database=" & enumLoginInfo.Database _
                        & ";Uid=" & enumLoginInfo.UserName & ";Pwd=" & enumLoginInfo.Password & ";"
                    End If
                End If

            Case eDataBaseType.ACCESS2K7

                If enumLoginInfo.UseDSN Then
                    Return ""
                Else
                    ' A blank Password leaves out the password key entirely instead of sending an
                    ' empty one.
                    If enumLoginInfo.Password = "" Then
                        Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & enumLoginInfo.Server & ";Persist Security Info=False;"
                    Else
                        Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & enumLoginInfo.Server & ";Jet OLEDB: Database Password=" & enumLoginInfo.Password & ";"
                    End If
                End If

            Case eDataBaseType.SQLITE

                If enumLoginInfo.UseDSN Then
                    Return "DSN=" & enumLoginInfo.Server & ";uid=" & enumLoginInfo.UserName & ";pwd=" & enumLoginInfo.Password & ";"
                Else
                    ' Server holds the database file path, and Version=3 is always included.
                    If enumLoginInfo.Password = "" Then
                        Return "Data Source=" & enumLoginInfo.Server & ";Version=3;"
                    Else
                        Return "Data Source=" & enumLoginInfo.Server & ";Version=3;Password=" & enumLoginInfo.Password & ";"
                    End If
                End If

            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Returns True when the named table in the dbo schema has at least one column whose IsIdentity
    ''' property is 1. Single quotes in the name are doubled so it stays one literal; for example,
    ''' O'Brien becomes 'O''Brien'. Query errors propagate as exceptions.
    ''' </summary>
    Public Function IsIdentityTable(TableName As String) As Boolean

        Try
            Dim ds As DataSet
            Dim sql

            sql = "select COLUMN_NAME, TABLE_NAME"
            sql += " from INFORMATION_SCHEMA.COLUMNS"
            sql += " where TABLE_NAME='" & Replace(TableName, "'", "''") & "' AND TABLE_SCHEMA = 'dbo'and COLUMNPROPERTY(object_id(TABLE_NAME), COLUMN_NAME, 'IsIdentity') = 1"
            sql += " order by TABLE_NAME"

            ds = ExecuteDataset(GetConnectionString(), sql)

            If ds.Tables(0).Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception

            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns user table names sorted by name. Access types read the OLE DB schema; every other
    ''' type queries sysobjects for xtype 'U', skipping dtproperties. No tables gives an empty
    ''' array, because TableNames starts with upper bound -1.
    ''' </summary>
    Function GetUserTables() As String()
        Try
            Dim Tables As DataSet
            Dim TableNames(-1) As String
            Dim sql As String
            Dim Loop1 As Long


            sql = ""

            Select Case LoginInfo.DatabaseType


                Case eDataBaseType.MSACCESS, eDataBaseType.ACCESS2K7
                    TableNames = GetAccessUserTables()


                Case Else

                    sql = "SELECT * FROM sysobjects WHERE xtype = 'U' and name <> 'dtproperties' ORDER BY Name ASC"

                    Tables = ExecuteDataset(GetConnectionString(), sql)

                    For Loop1 = 0 To Tables.Tables(0).Rows.Count - 1
                        ' Grows the array one slot per row, keeping earlier names, so its final
                        ' length equals the row count.
                        ReDim Preserve TableNames(Loop1)
                        TableNames(Loop1) = Tables.Tables(0).Rows(Loop1).Item("name")
                    Next

            End Select

            Return TableNames


        Catch excp As Exception
            Throw excp

        End Try

    End Function


    ''' <summary>
    ''' Describes each column by reading only the schema of a one-row query, then makes one
    ''' IsIndexedField query per column. TableName is concatenated as given, so names that need
    ''' brackets must be passed bracketed. For MYSQL and SQLITE, ConvertSQLSyntax turns the TOP 1
    ''' into LIMIT 1.
    ''' </summary>
    Function GetTableFields(ByVal TableName As String) As ColumnDetail()
        Try
            Dim ColDescriptions(-1) As ColumnDetail
            Dim dtrData As SqlClient.SqlDataReader
            Dim dtColumns As DataTable
            Dim drwColumn As DataRow
            Dim intCount As Integer

            dtrData = ExecuteReader(GetConnectionString(), "SELECT TOP 1 * FROM " & TableName)
            dtColumns = dtrData.GetSchemaTable
            ' Closing the reader also closes its connection, because ExecuteReader opened it with
            ' CloseConnection. The schema table stays usable after this.
            dtrData.Close()


            intCount = 0


            For Each drwColumn In dtColumns.Rows
                ReDim Preserve ColDescriptions(intCount)

                ColDescriptions(intCount).ColumnName = drwColumn.Item("ColumnName")
                ColDescriptions(intCount).DataType = drwColumn.Item("DataTypeName")
                ColDescriptions(intCount).Size = drwColumn.Item("ColumnSize")
                ColDescriptions(intCount).AllowNulls = drwColumn.Item("AllowDBNull")
                ColDescriptions(intCount).NumericPrecision = drwColumn.Item("NumericPrecision")
                ColDescriptions(intCount).NumericScale = drwColumn.Item("NumericScale")
                ' IsIndexedField returns False without querying for types other than SQL2K,
                ' SQL2005 and SQL2008, so IsIndexed is False for every column on those.
                ColDescriptions(intCount).IsIndexed = IsIndexedField(TableName, drwColumn.Item("ColumnName"))

                intCount = intCount + 1

            Next

            Return ColDescriptions

        Catch excp As Exception
            Throw excp
        End Try

    End Function

    Function GetTableIndexes(ByVal TableName As String) As String()
        Throw New Exception("Method not implemented.")
    End Function

    ''' <summary>
    ''' Returns the name of an index whose key includes the given column, or "" when none is found.
    ''' TOP 1 picks a single index when several contain the column. Brackets are stripped first, so
    ''' "[Orders]" matches the catalog name "Orders".
    ''' </summary>
    Function GetIndexName(ByVal TableName As String, ByVal FieldName As String) As String
        Try
            Dim objDataSet As DataSet
            Dim strSQL As String

            strSQL = "SELECT TOP 1"

            TableName = TableName.Replace("[", "")
            TableName = TableName.Replace("]", "")

            ' SQL2005 and SQL2008 use the sys catalog views; NOLOCK reads them without waiting on
            ' schema locks.
            If enumLoginInfo.DatabaseType = eDataBaseType.SQL2008 Or enumLoginInfo.DatabaseType = eDataBaseType.SQL2005 Then

                strSQL = strSQL & " t.[name],"
                strSQL = strSQL & " i.[name] as IndexName,"
                strSQL = strSQL & " c.[name] as ColumnName"
                strSQL = strSQL & " FROM"
                strSQL = strSQL & " SYS.INDEXES AS i WITH (NOLOCK)"
                strSQL = strSQL & " INNER JOIN"
                strSQL = strSQL & " SYS.TABLES AS t WITH (NOLOCK)"
                strSQL = strSQL & " ON "
                strSQL = strSQL & " i.[object_id] = t.[object_id]"
                strSQL = strSQL & " INNER JOIN"
                strSQL = strSQL & " SYS.INDEX_COLUMNS AS ic WITH (NOLOCK)"
                strSQL = strSQL & " ON "
                strSQL = strSQL & " i.[object_id] = ic.[object_id]"
                strSQL = strSQL & " AND i.index_id = ic.index_id"
                strSQL = strSQL & " INNER JOIN"
                strSQL = strSQL & " SYS.columns as c WITH (NOLOCK)"
                strSQL = strSQL & " ON"
                strSQL = strSQL & " c.column_id = ic.column_id"
                strSQL = strSQL & " WHERE"
                strSQL = strSQL & " t.[type] = 'U'"
                strSQL = strSQL & " AND t.Is_MS_Shipped = 0"
                strSQL = strSQL & " AND i.Is_Hypothetical = 0"
                strSQL = strSQL & " AND t.name = '" & Replace(TableName, "'", "''") & "'"
                strSQL = strSQL & " AND c.name = '" & Replace(FieldName, "'", "''") & "'"

            ElseIf enumLoginInfo.DatabaseType = eDataBaseType.SQL2K Then

                strSQL = strSQL & " OBJECT_NAME(si.id) as TableName, si.name as IndexName,  "
                ' On SQL2K, INDEX_COL with key position 1 only matches indexes whose first key
                ' column is the given field.
                strSQL = strSQL & " INDEX_COL(OBJECT_NAME(si.id),indid,1) as FieldName"
                strSQL = strSQL & " FROM sysindexes  as si"
                strSQL = strSQL & " LEFT JOIN sysobjects  as so on so.id=si.id"
                strSQL = strSQL & " WHERE indid > 0 "
                strSQL = strSQL & " and OBJECTPROPERTY(si.id,'IsMsShipped') = 0 "
                strSQL = strSQL & " and not (OBJECT_NAME(si.id) = 'sysdiagrams') "
                strSQL = strSQL & " and OBJECT_NAME(si.id) = '" & Replace(TableName, "'", "''") & "'"
                strSQL = strSQL & " AND INDEX_COL(OBJECT_NAME(si.id),indid,1) = '" & Replace(FieldName, "'", "''") & "'"
            Else
                Return False
            End If

            ' Query errors surface as exceptions from ExecuteDataset and are rethrown by the Catch
            ' below.
            objDataSet = ExecuteDataset(GetConnectionString(), strSQL)

            If objDataSet.Tables(0).Rows.Count > 0 Then
                Return objDataSet.Tables(0).Rows(0).Item("IndexName")
            Else
                Return ""
            End If

        Catch excp As Exception
            Throw excp
        End Try

    End Function

    ''' <summary>
    ''' Uses the same catalog queries as GetIndexName but only checks whether a row exists. Every
    ''' database type other than SQL2K, SQL2005 and SQL2008 returns False without running a query.
    ''' </summary>
    Function IsIndexedField(ByVal TableName As String, ByVal FieldName As String) As Boolean
        Try
            Dim objDataSet As DataSet
            Dim strSQL As String

            ' Brackets are stripped so a name passed as "[Orders]" compares equal to the catalog
            ' value "Orders".
            TableName = TableName.Replace("[", "")
            TableName = TableName.Replace("]", "")

            strSQL = "SELECT TOP 1"

            If enumLoginInfo.DatabaseType = eDataBaseType.SQL2008 Or enumLoginInfo.DatabaseType = eDataBaseType.SQL2005 Then

                strSQL = strSQL & " t.[name],"
                strSQL = strSQL & " i.[name] as IndexName,"
                strSQL = strSQL & " c.[name] as ColumnName"
                strSQL = strSQL & " FROM"
                strSQL = strSQL & " SYS.INDEXES AS i WITH (NOLOCK)"
                strSQL = strSQL & " INNER JOIN"
                strSQL = strSQL & " SYS.TABLES AS t WITH (NOLOCK)"
                strSQL = strSQL & " ON "
                strSQL = strSQL & " i.[object_id] = t.[object_id]"
                strSQL = strSQL & " INNER JOIN"
                strSQL = strSQL & " SYS.INDEX_COLUMNS AS ic WITH (NOLOCK)"
                strSQL = strSQL & " ON "
                strSQL = strSQL & " i.[object_id] = ic.[object_id]"
                strSQL = strSQL & " AND i.index_id = ic.index_id"
                strSQL = strSQL & " INNER JOIN"
                strSQL = strSQL & " SYS.columns as c WITH (NOLOCK)"
                strSQL = strSQL & " ON"
                strSQL = strSQL & " c.column_id = ic.column_id"
                strSQL = strSQL & " WHERE"
                strSQL = strSQL & " t.[type] = 'U'"
                strSQL = strSQL & " AND t.Is_MS_Shipped = 0"
                strSQL = strSQL & " AND i.Is_Hypothetical = 0"
                strSQL = strSQL & " AND t.name = '" & Replace(TableName, "'", "''") & "'"
                strSQL = strSQL & " AND c.name = '" & Replace(FieldName, "'", "''") & "'"

            ElseIf enumLoginInfo.DatabaseType = eDataBaseType.SQL2K Then

                strSQL = strSQL & " OBJECT_NAME(si.id) as TableName, si.name as IndexName,  "
                strSQL = strSQL & " INDEX_COL(OBJECT_NAME(si.id),indid,1) as FieldName"
                strSQL = strSQL & " FROM sysindexes  as si"
                strSQL = strSQL & " LEFT JOIN sysobjects  as so on so.id=si.id"
                strSQL = strSQL & " WHERE indid > 0 "
                strSQL = strSQL & " and OBJECTPROPERTY(si.id,'IsMsShipped') = 0 "
                strSQL = strSQL & " and not (OBJECT_NAME(si.id) = 'sysdiagrams') "
                strSQL = strSQL & " and OBJECT_NAME(si.id) = '" & Replace(TableName, "'", "''") & "'"
                strSQL = strSQL & " AND INDEX_COL(OBJECT_NAME(si.id),indid,1) = '" & Replace(FieldName, "'", "''") & "'"
            Else
                Return False
            End If

            objDataSet = ExecuteDataset(GetConnectionString(), strSQL)

            ' A single matching index is enough for True, whatever key position the column holds
            ' on SQL2005 and SQL2008.
            If objDataSet.Tables(0).Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If

        Catch excp As Exception
            Throw excp
        End Try

    End Function

    ''' <summary>
    ''' Reads the OLE DB "Tables" schema and keeps only rows whose TABLE_TYPE is "TABLE", which
    ''' drops views and system tables. It returns their TABLE_NAME values in schema order, or an
    ''' empty array when none match.
    ''' </summary>
    Private Function GetAccessUserTables() As String()
        Try
            Dim TableSchema As DataTable = Nothing
            Dim DBConnection As New OleDb.OleDbConnection
            Dim TableNames() As String

            DBConnection.ConnectionString = GetConnectionString()

            'Collect Table names from specified database and placed them in a datatable
            'This is repoted to be sometimes very slow.

            DBConnection.Open()

            ' THIS CALL SEEMED TO TAKE A REAL LONG TIME ON THE Z-DRIVE !! (not sure why)
            TableSchema = DBConnection.GetSchema("Tables")

            ' The schema DataTable is already filled in memory, so the connection can close before
            ' the loop.
            DBConnection.Close()

            ReDim TableNames(-1)

            For Loop1 As Int32 = 0 To TableSchema.Rows.Count - 1

                ' Column 3 of the OLE DB Tables schema is TABLE_TYPE and column 2 is TABLE_NAME.
                If TableSchema.Rows(Loop1)(3).ToString() = "TABLE" Then
                    ' ReDim to the current Length adds exactly one slot. For example, with 2 names
                    ' the new upper bound is 2, so the third name goes into index 2.
                    ReDim Preserve TableNames(TableNames.Length)
                    TableNames(TableNames.Length - 1) = TableSchema.Rows(Loop1)(2).ToString()
                End If

            Next

            Return TableNames


        Catch excp As Exception
            Throw excp

        End Try

    End Function 'GetAccessUserTables

    ''' <summary>
    ''' Rewrites SQL Server-style text for the current back end; other types pass through unchanged.
    ''' Matching is case-sensitive, so only upper-case "DELETE FROM" and "SELECT TOP" are rewritten.
    ''' The SQL Server-style text is what GetTableFields builds and what callers may send.
    ''' </summary>
    Private Function ConvertSQLSyntax(ByVal sql As String) As String
        Dim intRows As Integer

        Select Case enumLoginInfo.DatabaseType
            Case eDataBaseType.ACCESS2K7, eDataBaseType.MSACCESS
                'Messy, but Access doesn't seem to like the 'delte from' syntax???
                If sql.Contains("DELETE FROM") Then
                    ' Replace rewrites every occurrence of "DELETE FROM" in the text, not just the
                    ' first.
                    sql = sql.Replace("DELETE FROM", "DELETE * FROM")
                End If

            Case eDataBaseType.SQLITE, eDataBaseType.MYSQL
                ' Requires the token after TOP to be a plain number followed by a space, since it
                ' is assigned to an Integer. Text before "SELECT TOP" is dropped, so this only
                ' suits statements that start with it.
                If sql.Contains("SELECT TOP") Then

                    Dim strTemp As String = ""
                    intRows = 1

                    strTemp = sql.Substring(sql.IndexOf("TOP ") + 4)

                    intRows = strTemp.Substring(0, strTemp.IndexOf(" "))

                    strTemp = strTemp.Substring(strTemp.IndexOf(" ") + 1)

                    ' For example, "SELECT TOP 5 Name FROM T ORDER BY Name" becomes "SELECT Name
                    ' FROM T ORDER BY Name LIMIT 5". LIMIT goes at the very end, after any ORDER
                    ' BY.
                    sql = "SELECT " & strTemp & " LIMIT " & intRows

                End If
        End Select


        Return sql

    End Function

End Class 'PeldaLinHelper
