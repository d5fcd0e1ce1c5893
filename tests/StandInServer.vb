Imports System.IO

''' <summary>
''' The SQL Server stand-in from stubs/, started on a free loopback port with a data folder of its
''' own for the tests that need a server, and stopped after them.
''' </summary>
Public Class StandInServer
    Implements IDisposable

    Public Const User As String = "tester"
    Public Const Password As String = "Secret1"
    Public ReadOnly Port As Integer
    Private ReadOnly Server As Process
    Private ReadOnly Data As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Dim Root As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(Root, "stubs"))
            Root = Path.GetDirectoryName(Root.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Dim Free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Free.Start()
        Port = CType(Free.LocalEndpoint, Net.IPEndPoint).Port
        Free.Stop()
        Dim Start As New ProcessStartInfo("dotnet", String.Format("""{0}"" --port {1} --data ""{2}"" --name STANDIN --login {3}:{4}",
            Path.Combine(Root, "stubs", "SqlServerStandIn", "bin", "Debug", "net10.0", "SqlServerStandIn.dll"), Port, Data, User, Password))
        Start.UseShellExecute = False
        Start.RedirectStandardOutput = True
        Server = Process.Start(Start)
        Server.StandardOutput.ReadLine()
    End Sub

    ''' <summary>The data source the connect dialog is given for this server.</summary>
    Public ReadOnly Property DataSource As String
        Get
            Return "(local)," & Port
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Kill()
        Server.WaitForExit()
        Directory.Delete(Data, True)
    End Sub

End Class

<CollectionDefinition("Server")>
Public Class ServerCollection
    Implements ICollectionFixture(Of StandInServer)
End Class
