Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Smo.Wmi
Public Class SqlServer
    ''' <summary>
    ''' One row of the server enumeration result: display name, host, instance name and the
    ''' clustered and local flags.
    ''' </summary>
    Public Class ServerInstance
        Private m_name As String = ""
        Private m_server As String = ""
        Private m_instance As String = ""
        Private m_clustered As Boolean
        Private m_local As Boolean

        Public Sub New(ByVal name As String, ByVal server As String, ByVal instance As String, ByVal clustered As Boolean, ByVal local As Boolean)
            m_name = name
            m_server = server
            m_instance = instance
            m_clustered = clustered
            m_local = local
        End Sub

        Public Property Name() As String
            Get
                Return m_name
            End Get
            Set(ByVal value As String)
                m_name = value
            End Set
        End Property

        Public Property Server() As String
            Get
                Return m_server
            End Get
            Set(ByVal value As String)
                m_server = value
            End Set
        End Property

        Public Property Instance() As String
            Get
                Return m_instance
            End Get
            Set(ByVal value As String)
                m_instance = value
            End Set
        End Property

        Public Property IsClustered() As Boolean
            Get
                Return m_clustered
            End Get
            Set(ByVal value As Boolean)
                m_clustered = value
            End Set
        End Property

        Public Property IsLocal() As Boolean
            Get
                Return m_local
            End Get
            Set(ByVal value As Boolean)
                m_local = value
            End Set
        End Property
    End Class

    Public Shared Function EnumerateServers() As ServerInstance()
        ' An empty string selects the network-wide search in the overload below.
        Return EnumerateServers("")
    End Function

    Public Shared Function EnumerateServers(ByVal computerName As String) As ServerInstance()
        Dim dtResults As DataTable = Nothing

        ' An empty name searches the whole network, and Nothing throws here when Length is read.
        If computerName.Length = 0 Then
            dtResults = SmoApplication.EnumAvailableSqlServers()
        Else
            dtResults = SmoApplication.EnumAvailableSqlServers(computerName)
        End If

        ' The upper bound is Count - 1, so 3 rows give indices 0 to 2 and zero rows give an empty
        ' array.
        Dim list(dtResults.Rows.Count - 1) As ServerInstance

        For i As Integer = 0 To dtResults.Rows.Count - 1
            Dim row As DataRow = dtResults.Rows(i)

            Dim name As String = row("Name").ToString()
            Dim server As String = row("Server").ToString()
            Dim instance As String = row("Instance").ToString()
            ' Flags are read as text and converted with CBool, so "True" and "False" parse, while
            ' a null cell becomes an empty string and throws InvalidCastException.
            Dim clustered As Boolean = CBool(row("IsClustered").ToString())
            Dim local As Boolean = CBool(row("IsLocal").ToString())

            list(i) = New ServerInstance(name, server, instance, clustered, local)
        Next

        Return list
    End Function

    ''' <summary>
    ''' 停止SqlServer(代理)服务
    ''' </summary>
    ''' <param name="ServerName"></param>
    ''' <param name="SQLServerInstanceName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function StopSQLServer(ByVal ServerName As String, ByVal SQLServerInstanceName As String) As Boolean
        Try
            ''获取本地服务器计算机
            Dim mc As New ManagedComputer(ServerName)
            ''定义 ServiceName 为服务端名
            Dim ServiceName As String = ""

            ''GetEnumerator不见枚举服务器的所有的端实例，直到找到需要获取的实例名，获取其端名称
            For Each Item As Wmi.ServerInstance In mc.ServerInstances
                ' This is a partial match. Every instance whose name contains the given text
                ' overwrites ServiceName, so the last match wins, and an empty instance name
                ' matches all of them. If nothing matches, no service is found and False is returned.
                If Item.Name.Contains(SQLServerInstanceName) Then
                    ServiceName = Item.Name
                End If
            Next

            ''定义 service 为对应服务
            ''获取 Service with Name=MSSQLSERVER 
            ' The default instance's service bears its name; a named instance's is MSSQL$name.
            Dim service As Service = mc.Services(If(ServiceName = "MSSQLSERVER", ServiceName, "MSSQL$" & ServiceName))
            If service Is Nothing Then
                Return False
            End If
            ''停止 SqlServer 数据库服务服务

            service.Stop()

            ' The loop refreshes with no pause or limit and ends only when the service reports
            ' Stopped.
            While service.ServiceState <> ServiceState.Stopped
                ' Refresh().
                service.Refresh()
            End While

            ' False only when no instance's service is found: otherwise either the target state is
            ' reached or the exception propagates to the caller.
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 启动SqlServer(代理)服务
    ''' </summary>
    ''' <param name="ServerName"></param>
    ''' <param name="SQLServerInstanceName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function StartSQLServer(ByVal ServerName As String, ByVal SQLServerInstanceName As String) As Boolean
        Try
            ''获取本地服务器计算机
            Dim mc As New ManagedComputer(ServerName)
            ''定义 ServiceName 为服务端名
            Dim ServiceName As String = ""

            ''GetEnumerator不见枚举服务器的所有的端实例，直到找到需要获取的实例名，获取其端名称
            For Each Item As Wmi.ServerInstance In mc.ServerInstances
                ' Same partial-name match as in StopSQLServer, so the last match wins.
                If Item.Name.Contains(SQLServerInstanceName) Then
                    ServiceName = Item.Name
                End If
            Next

            ''定义 service 为对应服务
            ''获取 Service with Name=MSSQLSERVER 
            ' The default instance's service bears its name; a named instance's is MSSQL$name.
            Dim service As Service = mc.Services(If(ServiceName = "MSSQLSERVER", ServiceName, "MSSQL$" & ServiceName))
            If service Is Nothing Then
                Return False
            End If
            ''启动 SqlServer 数据库服务服务
            service.Start()

            ' Polls until Running, with no pause or limit.
            While service.ServiceState <> ServiceState.Running
                ' Refresh().
                service.Refresh()
            End While

            Return True
        Catch ex As Exception

            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' 重新启动SqlServer(代理)服务
    ''' </summary>
    ''' <param name="ServerName"></param>
    ''' <param name="SQLServerInstanceName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReStartSQLServer(ByVal ServerName As String, ByVal SQLServerInstanceName As String) As Boolean
        Try
            ''获取本地服务器计算机
            Dim mc As New ManagedComputer(ServerName)
            ''定义 ServiceName 为服务端名
            Dim ServiceName As String = ""

            ''GetEnumerator不见枚举服务器的所有的端实例，直到找到需要获取的实例名，获取其端名称
            For Each Item As Wmi.ServerInstance In mc.ServerInstances
                ' Same partial-name match, so the last match wins.
                If Item.Name.Contains(SQLServerInstanceName) Then
                    ServiceName = Item.Name
                End If
            Next

            ''定义 service 为对应服务
            ''获取 Service with Name=MSSQLSERVER 
            ' The default instance's service bears its name; a named instance's is MSSQL$name.
            Dim service As Service = mc.Services(If(ServiceName = "MSSQLSERVER", ServiceName, "MSSQL$" & ServiceName))
            If service Is Nothing Then
                Return False
            End If
            ''停止 SqlServer 数据库服务服务
            service.Stop()
            ' Start is issued only after the service reports Stopped, so the restart never
            ' overlaps the shutdown.
            While service.ServiceState <> ServiceState.Stopped
                ' Refresh().
                service.Refresh()
            End While

            ''启动 SqlServer 数据库服务服务
            service.Start()

            While service.ServiceState <> ServiceState.Running
                ' Refresh().
                service.Refresh()
            End While

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
