' A small stand-in for SQL Server for this project's tests and start script: it speaks the TDS
' subset Mono's SqlClient uses and hands statements to SQLite.
' This file: the command line (dotnet SqlServer.dll <port> <dataDir> <scriptsDir>), the first-run
' set-up of the databases from src/Database, the listener, and ResolvePath.
' SQLSTANDIN_TRACE=1 logs every statement and its SQLite form to stderr.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

Public Module Program
    Public Function Main(args As String()) As Integer
        Dim port = If(args.Length > 0, CInt(args(0)), 1433)
        DataDir = Path.GetFullPath(If(args.Length > 1, args(1), "sqldata"))
        Dim scripts = If(args.Length > 2, args(2), FindScripts())
        Directory.CreateDirectory(DataDir)
        If File.Exists(CatalogFile()) Then
            Load()
        Else
            Setup(scripts)
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("READY " & DirectCast(listener.LocalEndpoint, IPEndPoint).Port)
        Console.Out.Flush()
        Do
            Dim c = listener.AcceptTcpClient()
            Dim th As New Threading.Thread(AddressOf New TdsSession(c).Run) With {.IsBackground = True}
            th.Start()
        Loop
    End Function

    ' src/Database above the program's folder.
    Private Function FindScripts() As String
        Dim d = New DirectoryInfo(AppContext.BaseDirectory)
        While d IsNot Nothing
            Dim p = Path.Combine(d.FullName, "src", "Database")
            If Directory.Exists(p) Then Return p
            d = d.Parent
        End While
        Return Path.Combine(Directory.GetCurrentDirectory(), "src", "Database")
    End Function

    ' A new data folder: TPPSETUP from TPPSETUP.sql, TPPDEMO from Company.sql and Demo.sql (its
    ' company row), the template TPPTEMP from Company.sql.
    Private Sub Setup(scripts As String)
        For Each pair In {({"TPPSETUP", "TPPSETUP.sql"}), ({"TPPDEMO", "Company.sql", "Demo.sql"}), ({"TPPTEMP", "Company.sql"})}
            Dim file = Path.Combine(DataDir, pair(0) & ".db")
            If IO.File.Exists(file) Then IO.File.Delete(file)
            IO.File.WriteAllBytes(file, Array.Empty(Of Byte)())
            Dbs(pair(0)) = New DbEntry With {.Name = pair(0), .Path = file}
            For Each name In pair.Skip(1)
                Dim script = Path.Combine(scripts, name)
                If Not IO.File.Exists(script) Then
                    Console.Error.WriteLine("warning: " & script & " not found; " & pair(0) & " is empty")
                    Continue For
                End If
                Using e As New Engine(pair(0))
                    Dim n = e.RunScript(IO.File.ReadAllText(script), name & " → " & pair(0))
                    If n > 0 Then Console.Error.WriteLine("warning: " & n & " statement(s) of " & name & " failed")
                End Using
            Next
        Next
        Save()
    End Sub

    ' A path the program gives, found where Mono finds it for the program (README, Paths). A drive
    ' path X:\... is relative to the program's working folder, named by the environment variable
    ' TRADER_DRIVE_X (default "/"), and names one file there, backslashes and all, as Mono's
    ' File.Exists, File.Delete and File.Move take it; a file that Mono's File.Copy wrote into the
    ' sub-folders X:/.../ instead is moved to that name first. In other paths backslashes become
    ' slashes, as MONO_IOMAP makes them for the program.
    Public Function ResolvePath(p As String) As String
        If String.IsNullOrWhiteSpace(p) Then Throw New SqlError("A file path is required.")
        p = p.Trim()
        If p.Length >= 2 AndAlso Char.IsLetter(p(0)) AndAlso p(1) = ":"c Then
            Dim root = Environment.GetEnvironmentVariable("TRADER_DRIVE_" & Char.ToUpperInvariant(p(0)))
            root = Path.GetFullPath(If(String.IsNullOrEmpty(root), "/", root))
            Dim named = Path.Combine(root, p), copied = Path.Combine(root, p.Replace("\"c, "/"c))
            If Not File.Exists(named) AndAlso File.Exists(copied) Then File.Move(copied, named)
            Return named
        End If
        Return Path.GetFullPath(p.Replace("\"c, "/"c))
    End Function
End Module
