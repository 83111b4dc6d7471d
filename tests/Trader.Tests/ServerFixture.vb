Imports System.IO
Imports System.Net
Imports System.Net.Sockets

' Starts the SQL Server stand-in (stubs/SqlServer) on a free loopback port with a fresh data
' folder for the whole test run and points the program's DataSource at it.
Public Class ServerFixture
    Implements IDisposable

    Public Shared ReadOnly Root As String = FindRoot()
    Public ReadOnly DataFolder As String = Path.Combine(Path.GetTempPath(), "trader-tests-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Server As Process

    Public Sub New()
        ' Mono keeps the machine registry (the program's window settings under HKLM) in one
        ' machine-wide folder; this run keeps its own, empty at the start, in its data folder.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(DataFolder, "registry"))
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Dim dll As String = Directory.GetFiles(Path.Combine(Root, "stubs", "SqlServer", "bin"), "SqlServer.dll", SearchOption.AllDirectories).OrderByDescending(Function(f) File.GetLastWriteTime(f)).First()
        Dim psi As New ProcessStartInfo("dotnet", """" & dll & """ " & port & " """ & DataFolder & """ """ & Path.Combine(Root, "src", "Database") & """")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        ' The program's C:\ paths land in its working folder (README, Paths): this run's folder C,
        ' with the sub-folder frmEOY's File.Copy of the template backup writes into.
        Dim driveC As String = Path.Combine(DataFolder, "C")
        Directory.CreateDirectory(driveC & "/C:/TSDATA/Temp")
        Environment.CurrentDirectory = driveC
        ' Mono's file dialogs open in the Desktop folder and refuse to open where it is missing, and
        ' they fail on their settings and recent-files lists when an earlier run left them half
        ' rewritten.
        Dim home As String = Environment.GetEnvironmentVariable("HOME")
        Directory.CreateDirectory(Path.Combine(home, "Desktop"))
        File.Delete(Path.Combine(home, ".mono", "mwf_config"))
        File.Delete(Path.Combine(home, ".recently-used"))
        psi.EnvironmentVariables("TRADER_DRIVE_C") = driveC
        Server = Process.Start(psi)
        Dim line As String
        Do
            line = Server.StandardOutput.ReadLine()
            If line Is Nothing Then Throw New InvalidOperationException("The SQL Server stand-in did not start")
        Loop Until line.StartsWith("READY")
        DataSource = "127.0.0.1," & port
        GCompanyCode = "DEMO"
        ' A template kept from an earlier run may predate the current schema scripts.
        File.Delete(Application.StartupPath & "\Resources\TPPTEMP.BAK")
        Trader.My.MyApplication.MakeTemplateBackup()
    End Sub

    Private Shared Function FindRoot() As String
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(d, "Trader.sln"))
            d = Path.GetDirectoryName(d.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Return d
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If cn IsNot Nothing Then cn.Dispose() : cn = Nothing
        If Not Server.HasExited Then Server.Kill()
        Server.WaitForExit(5000)
    End Sub
End Class

<CollectionDefinition("Server")>
Public Class ServerCollection
    Implements ICollectionFixture(Of ServerFixture)
End Class
