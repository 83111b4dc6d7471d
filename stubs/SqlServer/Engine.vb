' A small stand-in for SQL Server for this project's tests and start script: it speaks the TDS
' subset Mono's SqlClient uses and hands statements to SQLite.
' This file: the catalog of databases (one SQLite file each), and the Engine that runs one client
' connection's T-SQL on its own SQLite connection, translating what the program sends.
Imports System.IO
Imports System.Text
Imports Microsoft.Data.Sqlite

Public Class DbEntry
    Public Name As String, Path As String, LogPath As String = "", PendingPath As String = "", PendingLog As String = ""
    Public Offline As Boolean
End Class

Public Module Catalog
    Public DataDir As String
    Public ReadOnly Lk As New Object
    Public ReadOnly Dbs As New Dictionary(Of String, DbEntry)(StringComparer.OrdinalIgnoreCase)
    Public Epoch As Integer     ' bumped by every database-level change
    Public DdlEpoch As Integer  ' bumped by every CREATE/ALTER/DROP of a table

    Public Function CatalogFile() As String
        Return IO.Path.Combine(DataDir, "catalog.txt")
    End Function
    Public Sub Load()
        SyncLock Lk
            Dbs.Clear()
            For Each line In File.ReadAllLines(CatalogFile())
                Dim f = line.Split(ChrW(9))
                If f.Length < 6 Then Continue For
                Dbs(f(0)) = New DbEntry With {.Name = f(0), .Path = f(1), .LogPath = f(2), .Offline = f(3) = "1", .PendingPath = f(4), .PendingLog = f(5)}
            Next
        End SyncLock
    End Sub
    Public Sub Save()
        SyncLock Lk
            Dim sb As New StringBuilder
            For Each e In Dbs.Values
                sb.Append(String.Join(ChrW(9), {e.Name, e.Path, e.LogPath, If(e.Offline, "1", "0"), e.PendingPath, e.PendingLog})).Append(ChrW(10))
            Next
            File.WriteAllText(CatalogFile() & ".tmp", sb.ToString())
            File.Move(CatalogFile() & ".tmp", CatalogFile(), True)
            Epoch += 1
        End SyncLock
    End Sub
    Public Function GetDb(name As String, Optional mustBeOnline As Boolean = True) As DbEntry
        SyncLock Lk
            Dim e As DbEntry = Nothing
            If Not Dbs.TryGetValue(name, e) Then Throw New SqlError("Database '" & name & "' does not exist. Make sure that the name is entered correctly.", 911)
            If mustBeOnline AndAlso e.Offline Then Throw New SqlError("Database '" & name & "' cannot be opened because it is offline.", 942)
            Return e
        End SyncLock
    End Function
End Module

' One statement's outcome, turned into TDS tokens by TdsSession.
Public Class Result
    Public Kind As String   ' rows, count, done, error, begin, commit, rollback
    Public Names As New List(Of String), Types As New List(Of String)
    Public Rows As New List(Of Object())
    Public Count As Long, CurCmd As Integer
    Public Message As String, Number As Integer
    Public Sub New(k As String)
        Kind = k
    End Sub
End Class

Public Class Engine
    Implements IDisposable
    Public CurrentDb As String = "master"
    Public Conn As SqliteConnection
    Public InTran As Boolean, TranId As Long, NoCount As Boolean
    Private MainPath As String, MainEntry As DbEntry
    Private ReadOnly Attached As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly Cols As New Dictionary(Of String, List(Of String()))(StringComparer.OrdinalIgnoreCase)
    Private myEpoch, myDdl As Integer
    Private Prm As New List(Of SqliteParameter)
    Private Shared TranSeq As Long
    Public Shared ReadOnly Trace As Boolean = Environment.GetEnvironmentVariable("SQLSTANDIN_TRACE") = "1"

    Public Sub New(db As String)
        Open(If(String.IsNullOrEmpty(db), "master", db))
    End Sub

    Private Sub Open(db As String)
        ' The master database here is an in-memory SQLite database opened afresh for each
        ' connection, so anything created in master is lost when the connection closes and is not
        ' visible to other connections, unlike SQL Server, where master is a persisted system
        ' database shared by every session.
        Dim path = ":memory:", name = "master"
        MainEntry = Nothing
        If Not db.Equals("master", StringComparison.OrdinalIgnoreCase) Then
            MainEntry = GetDb(db) : path = MainEntry.Path : name = MainEntry.Name
        End If
        Conn?.Dispose()
        Conn = OpenFile(path)
        CurrentDb = name : MainPath = path
        Attached.Clear() : Cols.Clear() : InTran = False
        myEpoch = Epoch : myDdl = DdlEpoch
    End Sub

    ' A SQLite connection with the collation TCI (case-insensitive, trailing spaces ignored, as
    ' SQL Server compares text) that every text column is declared with.
    Public Shared Function OpenFile(path As String) As SqliteConnection
        Dim c As New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = path, .Pooling = False, .DefaultTimeout = 25}.ToString())
        c.Open()
        ' The TCI comparison is an ordinal, case-insensitive comparison of code points after
        ' trimming trailing spaces. Text therefore sorts by character code, not by the linguistic
        ' rules of a SQL Server collation. Accented letters also compare as different characters.
        c.CreateCollation("TCI", Function(a As String, b As String) String.Compare(a.TrimEnd(" "c), b.TrimEnd(" "c), StringComparison.OrdinalIgnoreCase))
        c.CreateFunction(Of Object, Object)("dz", Function(v As Object)
                                                      Dim d As Double
                                                      If v IsNot Nothing AndAlso Not TypeOf v Is DBNull AndAlso Double.TryParse(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) AndAlso d = 0 Then
                                                          Throw New SqlError("Divide by zero error encountered.", 8134)
                                                      End If
                                                      Return v
                                                  End Function, True)
        Using cmd = c.CreateCommand()
            ' A connection that waits on another's lock gives up after 25 seconds with a SQLite
            ' busy error. SQL Server waits without limit by default, with LOCK_TIMEOUT at -1.
            cmd.CommandText = "PRAGMA busy_timeout=25000"
            cmd.ExecuteNonQuery()
        End Using
        Return c
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try : Conn?.Dispose() : Catch : End Try
    End Sub

    Private Function Exec(sql As String, ParamArray p As Object()) As Integer
        Using c = Conn.CreateCommand()
            c.CommandText = sql
            For k = 0 To p.Length - 1 : c.Parameters.AddWithValue("@p" & k, p(k)) : Next
            Return c.ExecuteNonQuery()
        End Using
    End Function

    ' Follows database-level changes made by any connection (renames, offline, moved files).
    Private Sub Sync()
        If myDdl <> DdlEpoch Then Cols.Clear() : myDdl = DdlEpoch
        If myEpoch = Epoch OrElse InTran Then Return
        myEpoch = Epoch : Cols.Clear()
        For Each a In Attached.Keys.ToList()
            Try : Exec("DETACH DATABASE " & QuoteId(a)) : Catch : End Try
        Next
        Attached.Clear()
        If CurrentDb = "master" Then Return
        Dim e As DbEntry = MainEntry
        SyncLock Lk
            If Not Dbs.Values.Contains(e) Then Dbs.TryGetValue(CurrentDb, e)
        End SyncLock
        If e Is Nothing Then Throw New SqlError("Database '" & CurrentDb & "' does not exist.", 911)
        If e.Offline Then Throw New SqlError("Database '" & e.Name & "' cannot be opened because it is offline.", 942)
        If e IsNot MainEntry OrElse e.Path <> MainPath Then Open(e.Name) Else CurrentDb = e.Name
    End Sub

    ' Schema alias under which database db is reachable: "" for the current one.
    Private Function Attach(db As String) As String
        If db.Equals(CurrentDb, StringComparison.OrdinalIgnoreCase) Then Return ""
        If Attached.ContainsKey(db) Then Return db
        Dim e = GetDb(db)
        Exec("ATTACH DATABASE @p0 AS " & QuoteId(e.Name), e.Path)
        Attached(e.Name) = e.Path
        Return e.Name
    End Function

    ' Columns (name, declared type) of a table, or Nothing when there is no such table.
    Private Function TableCols(schema As String, table As String) As List(Of String())
        Dim key = schema & "." & table
        Dim r As List(Of String()) = Nothing
        If Cols.TryGetValue(key, r) Then Return r
        If schema = "" Then
            r = TableCols("main", table)
            If r Is Nothing Then
                For Each a In Attached.Keys
                    r = TableCols(a, table) : If r IsNot Nothing Then Exit For
                Next
            End If
        ElseIf schema.Equals("main", StringComparison.OrdinalIgnoreCase) OrElse Attached.ContainsKey(schema) Then
            Using c = Conn.CreateCommand()
                c.CommandText = "PRAGMA " & QuoteId(schema) & ".table_info(" & QuoteId(table) & ")"
                Using rd = c.ExecuteReader()
                    While rd.Read()
                        If r Is Nothing Then r = New List(Of String())
                        r.Add({rd.GetString(1), If(rd.IsDBNull(2), "", rd.GetString(2))})
                    End While
                End Using
            End Using
        End If
        Cols(key) = r
        Return r
    End Function

    ' ================= batches =================
    Public Function Execute(sqlText As String, Optional prms As List(Of SqliteParameter) = Nothing) As List(Of Result)
        Prm = If(prms, New List(Of SqliteParameter))
        Dim res As New List(Of Result)
        Try
            Sync()
            Dim stmts = SplitStatements(Tokenize(sqlText))
            ' SQL Server compiles a batch before running it: when the batch holds only DML and
            ' queries, a statement that does not compile stops the whole batch before any runs.
            Dim pre As List(Of String) = Nothing
            If stmts.Count > 1 AndAlso stmts.All(Function(s) s(0).IsW("SELECT", "INSERT", "UPDATE", "DELETE")) Then
                pre = New List(Of String)
                For Each s In stmts
                    Dim q = Translate(s)(0)
                    Using c = MakeCmd(q) : c.Prepare() : End Using
                    pre.Add(q)
                Next
            End If
            ' Any failing statement ends the whole batch here: the loop leaves on the exception
            ' and only the earlier results plus one error are returned. SQL Server lets many
            ' statement-level errors, such as a duplicate key, end only that statement and goes on
            ' with the rest of the batch.
            For k = 0 To stmts.Count - 1
                res.AddRange(RunStatement(stmts(k), If(pre Is Nothing, Nothing, pre(k))))
            Next
        Catch ex As Exception
            res.Add(ToError(ex))
        End Try
        Return res
    End Function

    Public Shared Function ToError(ex As Exception) As Result
        Dim r As New Result("error") With {.Message = ex.Message, .Number = 50000}
        If TypeOf ex Is SqlError Then
            r.Number = DirectCast(ex, SqlError).Number
        ElseIf TypeOf ex Is SqliteException Then
            Dim m = ex.Message.ToLowerInvariant()
            ' Every SQLite "constraint failed" message is reported as 2627, the duplicate-key
            ' number. This includes NOT NULL, CHECK and foreign key failures, which SQL Server
            ' reports as 515 or 547.
            r.Number = If(m.Contains("constraint failed"), 2627, If(m.Contains("no such table"), 208, If(m.Contains("no such column"), 207,
                       If(m.Contains("duplicate column"), 2705, If(m.Contains("already exists"), 2714, If(m.Contains("syntax error"), 102, 50000))))))
        End If
        Return r
    End Function

    Private Function MakeCmd(sql As String) As SqliteCommand
        Dim c = Conn.CreateCommand()
        c.CommandText = sql
        For Each p In Prm
            If sql.IndexOf(p.ParameterName, StringComparison.OrdinalIgnoreCase) >= 0 Then
                c.Parameters.Add(New SqliteParameter(p.ParameterName, If(p.Value, DBNull.Value)))
            End If
        Next
        Return c
    End Function

    Private Function RunStatement(t As List(Of Tok), pre As String) As List(Of Result)
        Dim kw = t(0).Up
        Dim w2i = NextSig(t, 1)
        Dim w2 = If(w2i >= 0, t(w2i).Up, "")
        Select Case kw
            Case "BEGIN"
                If w2 = "TRAN" OrElse w2 = "TRANSACTION" Then Return {BeginTran()}.ToList()
            Case "COMMIT" : Return {EndTran(True)}.ToList()
            Case "ROLLBACK" : Return {EndTran(False)}.ToList()
            Case "SET"
                ' Only NOCOUNT is acted on. Every other SET option, such as DATEFORMAT or
                ' XACT_ABORT, is accepted and ignored rather than changing behaviour as it does in
                ' SQL Server.
                If w2 = "NOCOUNT" Then NoCount = t(NextSig(t, w2i + 1)).IsW("ON")
                Return {New Result("done")}.ToList()
            Case "BACKUP", "RESTORE" : Return {DatabaseStatement(t)}.ToList()
            Case "CREATE", "DROP", "ALTER"
                If w2 = "DATABASE" Then Return {DatabaseStatement(t)}.ToList()
        End Select
        Dim sqls = If(pre IsNot Nothing, New List(Of String) From {pre}, Translate(t))
        If Trace Then Console.Error.WriteLine("[" & CurrentDb & "] " & Join(t) & vbLf & "   => " & String.Join(vbLf & "   => ", sqls))
        Dim r As Result
        If kw = "SELECT" OrElse kw = "WITH" Then
            r = New Result("rows") With {.CurCmd = &HC1}
            Using c = MakeCmd(sqls(0)), rd = c.ExecuteReader()
                For k = 0 To rd.FieldCount - 1 : r.Names.Add(rd.GetName(k)) : r.Types.Add("") : Next
                Dim first = True
                While rd.Read()
                    Dim v(rd.FieldCount - 1) As Object
                    rd.GetValues(v)
                    r.Rows.Add(v)
                    If first Then
                        For k = 0 To rd.FieldCount - 1 : r.Types(k) = rd.GetDataTypeName(k) : Next
                        first = False
                    End If
                End While
                If first Then
                    For k = 0 To rd.FieldCount - 1
                        Try : r.Types(k) = rd.GetDataTypeName(k) : Catch : End Try
                    Next
                End If
            End Using
            r.Count = r.Rows.Count
            Dim unnamed = UnnamedItems(t)
            If unnamed IsNot Nothing AndAlso unnamed.Count = r.Names.Count Then
                For k = 0 To unnamed.Count - 1
                    If unnamed(k) Then r.Names(k) = ""
                Next
            End If
        ElseIf kw = "INSERT" OrElse kw = "UPDATE" OrElse kw = "DELETE" Then
            r = New Result("count") With {.CurCmd = If(kw = "INSERT", &HC3, If(kw = "DELETE", &HC4, &HC5))}
            Using c = MakeCmd(sqls(0)) : r.Count = c.ExecuteNonQuery() : End Using
        Else
            r = New Result("done")
            If sqls.Count > 1 Then Exec("SAVEPOINT addcols")
            Try
                For Each q In sqls
                    Using c = MakeCmd(q) : c.ExecuteNonQuery() : End Using
                Next
                If sqls.Count > 1 Then Exec("RELEASE addcols")
            Catch
                If sqls.Count > 1 Then Exec("ROLLBACK TO addcols") : Exec("RELEASE addcols")
                Throw
            Finally
                Threading.Interlocked.Increment(DdlEpoch)
                Cols.Clear() : myDdl = DdlEpoch
            End Try
        End If
        If NoCount AndAlso r.Kind = "count" Then r.Kind = "done"
        Return {r}.ToList()
    End Function

    Public Function BeginTran() As Result
        ' Nested BEGIN TRANSACTION is not counted: a second BEGIN while InTran does nothing, and
        ' the first COMMIT ends the transaction. In SQL Server each BEGIN raises @@TRANCOUNT, and
        ' only the outermost COMMIT commits.
        If Not InTran Then
            ' BEGIN IMMEDIATE takes SQLite's write lock on the whole database file at once. Two
            ' connections that each begin a transaction on the same database therefore queue here,
            ' where SQL Server would lock only the rows and pages their statements touch.
            Exec("BEGIN IMMEDIATE")
            InTran = True : TranId = Threading.Interlocked.Increment(TranSeq)
        End If
        Return New Result("begin")
    End Function
    Public Function EndTran(commit As Boolean) As Result
        If Not InTran Then Throw New SqlError("The " & If(commit, "COMMIT", "ROLLBACK") & " TRANSACTION request has no corresponding BEGIN TRANSACTION.", If(commit, 3902, 3903))
        Try
            Exec(If(commit, "COMMIT", "ROLLBACK"))
        Catch When commit
            Try : Exec("ROLLBACK") : Catch : End Try
            Throw
        Finally
            InTran = False
        End Try
        Return New Result(If(commit, "commit", "rollback"))
    End Function
    Public Sub Reset()
        If InTran Then
            Try : EndTran(False) : Catch : End Try
        End If
        NoCount = False
    End Sub

    ' Runs a script: batches separated by lines holding only GO, all in one transaction.
    Public Function RunScript(text As String, label As String) As Integer
        Dim errors = 0
        BeginTran()
        Dim batch As New StringBuilder
        For Each line In (text.Replace(vbCr, "") & vbLf & "GO").Split(ChrW(10))
            If line.Trim().Equals("GO", StringComparison.OrdinalIgnoreCase) Then
                If batch.ToString().Trim() <> "" Then
                    For Each r In Execute(batch.ToString())
                        If r.Kind = "error" Then
                            errors += 1
                            Console.Error.WriteLine(label & ": " & r.Message & " in: " & Left(batch.ToString().Trim(), 300))
                        End If
                    Next
                End If
                batch.Clear()
            Else
                batch.Append(line).Append(vbLf)
            End If
        Next
        If InTran Then EndTran(True)
        Return errors
    End Function

    ' ================= translation =================
    Private Function Translate(t0 As List(Of Tok)) As List(Of String)
        Dim t = t0.Select(Function(x) New Tok(x.Kind, x.Text, x.Value)).ToList()
        Dim kw = t(0).Up
        RewriteNames(t)
        Dim tables = CollectTables(t)
        ConvertLiterals(t, tables)
        PlainRewrites(t)
        Select Case kw
            Case "CREATE"
                Dim k = NextSig(t, 1)
                If t(k).IsW("TABLE") Then Return {CreateTable(t, k)}.ToList()
                For Each x In t
                    If x.IsW("CLUSTERED", "NONCLUSTERED") Then x.Text = ""
                Next
            Case "ALTER"
                Dim k = NextSig(t, 1)
                If t(k).IsW("TABLE") Then
                    Dim a = FindTop(t, k, t.Count, "ADD")
                    If a >= 0 Then Return AlterAdd(t, k, a)
                End If
            Case "UPDATE" : Return {UpdateFrom(t)}.ToList()
            Case "DELETE"
                Dim k = NextSig(t, 1)
                If k >= 0 AndAlso Not t(k).IsW("FROM") Then t(0).Text = "DELETE FROM"
            Case "INSERT"
                Dim k = NextSig(t, 1)
                If k >= 0 AndAlso Not t(k).IsW("INTO") Then t(0).Text = "INSERT INTO"
            Case "SELECT" : FixOrderBy(t)
        End Select
        Return {Join(t)}.ToList()
    End Function

    ' [db].[dbo].[t], [db]..[t] → [db].[t] (attached) or [t] (current); [dbo].[t] → [t].
    Private Sub RewriteNames(t As List(Of Tok))
        Dim i = 0
        While i < t.Count
            If (t(i).Kind = TK.Ident OrElse t(i).Kind = TK.Word) AndAlso i + 1 < t.Count AndAlso t(i + 1).IsOp(".") AndAlso (i = 0 OrElse Not t(i - 1).IsOp(".")) Then
                Dim parts As New List(Of Integer) From {i}
                Dim k = i + 1
                While k + 1 < t.Count AndAlso t(k).IsOp(".")
                    If t(k + 1).IsOp(".") Then
                        parts.Add(-1) : k += 1
                    ElseIf t(k + 1).Kind = TK.Ident OrElse t(k + 1).Kind = TK.Word OrElse t(k + 1).IsOp("*") Then
                        parts.Add(k + 1) : k += 2
                    Else
                        Exit While
                    End If
                End While
                If parts.Count >= 3 AndAlso (parts(1) = -1 OrElse t(parts(1)).Value.Equals("dbo", StringComparison.OrdinalIgnoreCase)) AndAlso parts(2) > 0 Then
                    Dim sch = Attach(t(i).Value)
                    t.RemoveRange(i, parts(2) - i)
                    If sch <> "" Then t.InsertRange(i, {IdentTok(sch), New Tok(TK.Op, ".")})
                ElseIf parts.Count >= 2 AndAlso parts(1) > 0 AndAlso t(i).Value.Equals("dbo", StringComparison.OrdinalIgnoreCase) Then
                    t.RemoveRange(i, parts(1) - i)
                Else
                    i = k : Continue While
                End If
            End If
            i += 1
        End While
    End Sub

    ' Tables named in the statement: (schema, table, alias, columns).
    Private Function CollectTables(t As List(Of Tok)) As List(Of Object())
        Dim r As New List(Of Object())
        For i = 0 To t.Count - 1
            If Not IsName(t(i)) Then Continue For
            Dim nx = NextSig(t, i + 1)
            If nx >= 0 AndAlso t(nx).IsOp(".") Then Continue For
            Dim pv = PrevSig(t, i - 1)
            If pv >= 1 AndAlso t(pv).IsOp(".") Then pv = PrevSig(t, pv - 2)
            If nx >= 0 AndAlso t(nx).IsOp("(") AndAlso Not (pv >= 0 AndAlso t(pv).IsW("INTO", "TABLE", "UPDATE", "FROM", "JOIN")) Then Continue For
            Dim schema = ""
            If i >= 2 AndAlso t(i - 1).IsOp(".") Then schema = t(i - 2).Value
            Dim c = TableCols(schema, t(i).Value)
            If c Is Nothing Then Continue For
            Dim aka = t(i).Value
            If nx >= 0 AndAlso t(nx).IsW("AS") Then nx = NextSig(t, nx + 1)
            If nx >= 0 AndAlso IsName(t(nx)) AndAlso Not t(nx).IsW("SET") Then aka = t(nx).Value
            r.Add({schema, t(i).Value, aka, c})
        Next
        Return r
    End Function

    Private Function ColType(t As List(Of Tok), ci As Integer, tables As List(Of Object())) As String
        Dim q As String = Nothing
        If ci >= 2 AndAlso t(ci - 1).IsOp(".") Then q = t(ci - 2).Value
        For pass = 0 To 1
            For Each tb In tables
                If pass = 0 AndAlso (q Is Nothing OrElse Not (q.Equals(CStr(tb(1)), StringComparison.OrdinalIgnoreCase) OrElse q.Equals(CStr(tb(2)), StringComparison.OrdinalIgnoreCase))) Then Continue For
                For Each col In DirectCast(tb(3), List(Of String()))
                    If col(0).Equals(t(ci).Value, StringComparison.OrdinalIgnoreCase) Then Return col(1)
                Next
            Next
        Next
        Return Nothing
    End Function

    ' Quoted literals compared with or written to a column take that column's type: 'True'/'False'
    ' for bit, client date formats for datetime, '' for numbers/bit/datetime. Unresolved literals
    ' that read as a client date become ISO text.
    Private Sub ConvertLiterals(t As List(Of Tok), tables As List(Of Object()))
        Dim known As New Dictionary(Of Tok, String)
        If t(0).IsW("INSERT") AndAlso tables.Count > 0 Then
            Dim k = NextSig(t, 1)
            If t(k).IsW("INTO") Then k = NextSig(t, k + 1)
            While k + 2 < t.Count AndAlso t(k + 1).IsOp(".") : k += 2 : End While
            Dim target = tables.FirstOrDefault(Function(x) CStr(x(1)).Equals(t(k).Value, StringComparison.OrdinalIgnoreCase))
            If target IsNot Nothing Then
                Dim tcols = DirectCast(target(3), List(Of String()))
                Dim names As New List(Of String)
                Dim p = NextSig(t, k + 1)
                If p >= 0 AndAlso t(p).IsOp("(") Then
                    Dim cp = CloseParen(t, p)
                    For Each rg In SplitCommas(t, p + 1, cp)
                        Dim nk = PrevSig(t, rg(1) - 1)
                        names.Add(t(nk).Value)
                    Next
                    p = NextSig(t, cp + 1)
                Else
                    names = tcols.Select(Function(x) x(0)).ToList()
                End If
                If p >= 0 AndAlso t(p).IsW("VALUES") Then
                    Dim g = NextSig(t, p + 1)
                    While g >= 0 AndAlso t(g).IsOp("(")
                        Dim cp = CloseParen(t, g)
                        Dim n = 0
                        For Each rg In SplitCommas(t, g + 1, cp)
                            Dim a = NextSig(t, rg(0))
                            If a >= 0 AndAlso a < rg(1) AndAlso PrevSig(t, rg(1) - 1) = a AndAlso t(a).Kind = TK.Str AndAlso n < names.Count Then
                                Dim nm = names(n)
                                Dim col = tcols.FirstOrDefault(Function(x) x(0).Equals(nm, StringComparison.OrdinalIgnoreCase))
                                known(t(a)) = If(col Is Nothing, "", col(1))
                            End If
                            n += 1
                        Next
                        g = NextSig(t, cp + 1)
                        If g >= 0 AndAlso t(g).IsOp(",") Then g = NextSig(t, g + 1) Else Exit While
                    End While
                End If
            End If
        End If
        Dim cmp = {"=", "<>", "!=", "<", ">", "<=", ">="}
        For i = 0 To t.Count - 1
            If t(i).Kind <> TK.Str Then Continue For
            Dim typ As String = Nothing
            If Not known.TryGetValue(t(i), typ) Then
                Dim col = -1
                Dim p = PrevSig(t, i - 1)
                If p >= 0 AndAlso t(p).IsOp(cmp) Then
                    col = PrevSig(t, p - 1)
                ElseIf p >= 0 AndAlso t(p).IsW("BETWEEN") Then
                    col = PrevSig(t, p - 1)
                ElseIf p >= 0 AndAlso t(p).IsW("AND") Then
                    Dim b = PrevSig(t, PrevSig(t, p - 1) - 1)
                    If b >= 0 AndAlso t(b).IsW("BETWEEN") Then col = PrevSig(t, b - 1)
                ElseIf p >= 0 AndAlso (t(p).IsOp("(") OrElse t(p).IsOp(",")) Then
                    Dim d = 0, o = -1
                    For k = i - 1 To 0 Step -1
                        If t(k).IsOp(")") Then d += 1
                        If t(k).IsOp("(") Then
                            If d = 0 Then o = k : Exit For
                            d -= 1
                        End If
                    Next
                    Dim inw = If(o > 0, PrevSig(t, o - 1), -1)
                    If inw >= 0 AndAlso t(inw).IsW("IN") Then col = PrevSig(t, inw - 1)
                End If
                If col >= 0 AndAlso t(col).IsW("NOT") Then col = PrevSig(t, col - 1)
                If col < 0 OrElse Not IsName(t(col)) Then
                    col = -1
                    Dim n = NextSig(t, i + 1)
                    If n >= 0 AndAlso t(n).IsOp(cmp) Then
                        Dim c = NextSig(t, n + 1)
                        While c >= 0 AndAlso c + 2 < t.Count AndAlso t(c + 1).IsOp(".") : c += 2 : End While
                        If c >= 0 AndAlso IsName(t(c)) Then col = c
                    End If
                End If
                If col >= 0 Then typ = ColType(t, col, tables)
            End If
            ConvertLiteral(t(i), TypeCat(typ))
        Next
    End Sub

    Private Sub ConvertLiteral(x As Tok, cat As String)
        Dim v = x.Value.Trim()
        Select Case cat
            Case "bit"
                If v = "" OrElse v.Equals("false", StringComparison.OrdinalIgnoreCase) OrElse v = "0" Then x.Text = "0" : x.Kind = TK.Num
                If v.Equals("true", StringComparison.OrdinalIgnoreCase) OrElse v = "1" Then x.Text = "1" : x.Kind = TK.Num
            Case "int", "bigint", "float"
                If v = "" Then x.Text = "0" : x.Kind = TK.Num
            Case "datetime"
                Dim d = If(v = "", New DateTime(1900, 1, 1), ParseClientDate(v))
                ' SQL Server also reads a date column's literal in its unseparated form, yyyyMMdd.
                Dim u As DateTime
                If Not d.HasValue AndAlso DateTime.TryParseExact(v, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, u) Then d = u
                If d.HasValue Then x.Text = "'" & Iso(d.Value) & "'"
            Case ""
                Dim d = ParseClientDate(v)
                If d.HasValue Then x.Text = "'" & Iso(d.Value) & "'"
        End Select
    End Sub

    ' Column definition (name, type, rest) → SQLite: bracketed types unwrapped, (max) dropped,
    ' text columns compared case-insensitively, IDENTITY → INTEGER PRIMARY KEY AUTOINCREMENT.
    Private Function ColumnDef(t As List(Of Tok), a As Integer, b As Integer) As String
        Dim n = NextSig(t, a)
        Dim ty = NextSig(t, n + 1)
        If ty < 0 OrElse ty >= b Then Return Join(t.GetRange(a, b - a))
        Dim typ = t(ty).Value.ToLowerInvariant()
        Dim k = NextSig(t, ty + 1)
        If k >= 0 AndAlso k < b AndAlso t(k).IsOp("(") Then
            Dim cp = CloseParen(t, k)
            Dim args = Join(t.GetRange(k, cp - k + 1))
            ' SQLite does not enforce the declared length kept in typ. A value longer than a
            ' varchar(n) column is stored in full instead of raising SQL Server's "String or
            ' binary data would be truncated" error.
            If Not args.ToLowerInvariant().Contains("max") Then typ &= args.Replace(" ", "")
            k = cp + 1
        Else
            k = ty + 1
        End If
        Dim rest As New List(Of Tok)
        Dim identity = False
        While k < b
            If t(k).IsW("IDENTITY") Then
                identity = True
                Dim p = NextSig(t, k + 1)
                If p >= 0 AndAlso p < b AndAlso t(p).IsOp("(") Then k = CloseParen(t, p)
            ElseIf t(k).IsW("CLUSTERED", "NONCLUSTERED") Then
            ElseIf t(k).IsW("COLLATE") Then
                k = NextSig(t, k + 1)
            Else
                rest.Add(t(k))
            End If
            k += 1
        End While
        Dim restText = Join(rest)
        If identity Then
            restText = System.Text.RegularExpressions.Regex.Replace(restText, "(?i)\bPRIMARY\s+KEY\b", "")
            ' Any IDENTITY(seed, increment) arguments were skipped by CloseParen above, so new ids
            ' always follow SQLite's AUTOINCREMENT from 1 by 1. The column also becomes the
            ' table's primary key, which SQL Server does not require of an identity column.
            Return t(n).Text & " INTEGER PRIMARY KEY AUTOINCREMENT " & restText
        End If
        Return t(n).Text & " " & typ & If(TypeCat(typ) = "text", " COLLATE TCI", "") & " " & restText
    End Function

    Private Function CreateTable(t As List(Of Tok), k As Integer) As String
        Dim p = -1
        For j = k To t.Count - 1
            If t(j).IsOp("(") Then p = j : Exit For
        Next
        If p < 0 Then Return Join(t)
        Dim cp = CloseParen(t, p)
        Dim defs As New List(Of String)
        For Each rg In SplitCommas(t, p + 1, cp)
            Dim f = NextSig(t, rg(0))
            If f >= 0 AndAlso f < rg(1) AndAlso t(f).IsW("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK") Then
                defs.Add(String.Join(" ", t.GetRange(rg(0), rg(1) - rg(0)).Where(Function(x) Not x.IsW("CLUSTERED", "NONCLUSTERED")).Select(Function(x) x.Text)).Trim())
            Else
                defs.Add(ColumnDef(t, rg(0), rg(1)))
            End If
        Next
        Return Join(t.GetRange(0, p)) & " (" & String.Join(", ", defs) & ")"
    End Function

    ' ALTER TABLE t ADD a ..., b ... → one ADD COLUMN each, all or none.
    Private Function AlterAdd(t As List(Of Tok), k As Integer, a As Integer) As List(Of String)
        Dim head = Join(t.GetRange(0, a))
        Dim tn = PrevSig(t, a - 1)
        Dim schema = If(tn >= 2 AndAlso t(tn - 1).IsOp("."), t(tn - 2).Value, "")
        Dim existing = TableCols(schema, t(tn).Value)
        If existing Is Nothing Then Throw New SqlError("Cannot find the object """ & t(tn).Value & """ because it does not exist or you do not have permissions.", 4902)
        Dim s = NextSig(t, a + 1)
        If t(s).IsW("COLUMN") Then s += 1
        If t(NextSig(t, s)).IsW("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "DEFAULT") Then Throw New SqlError("ALTER TABLE ADD CONSTRAINT is not supported by this stand-in.")
        Dim r As New List(Of String)
        Dim seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each rg In SplitCommas(t, s, t.Count)
            Dim nm = t(NextSig(t, rg(0))).Value
            If existing.Any(Function(c) c(0).Equals(nm, StringComparison.OrdinalIgnoreCase)) OrElse Not seen.Add(nm) Then
                Throw New SqlError("Column names in each table must be unique. Column name '" & nm & "' in table '" & t(tn).Value & "' is specified more than once. (duplicate column)", 2705)
            End If
            r.Add(head & " ADD COLUMN " & ColumnDef(t, rg(0), rg(1)))
        Next
        Return r
    End Function

    ' UPDATE x SET x.c=... FROM t x INNER JOIN u ON cond [WHERE w]
    '   → UPDATE t AS x SET c=... FROM u WHERE cond AND (w)
    Private Function UpdateFrom(t As List(Of Tok)) As String
        Dim s = FindTop(t, 0, t.Count, "SET")
        If s < 0 Then Return Join(t)
        Dim f = FindTop(t, s, t.Count, "FROM")
        Dim w = FindTop(t, If(f >= 0, f, s), t.Count, "WHERE")
        Dim setEnd = If(f >= 0, f, If(w >= 0, w, t.Count))
        ' SET targets are unqualified in SQLite
        For Each rg In SplitCommas(t, s + 1, setEnd)
            Dim a = NextSig(t, rg(0))
            While a >= 0 AndAlso a + 2 < rg(1) AndAlso t(a + 1).IsOp(".")
                t(a).Text = "" : t(a + 1).Text = "" : a += 2
            End While
        Next
        Dim target = Join(t.GetRange(1, s - 1))
        Dim setText = Join(t.GetRange(s + 1, setEnd - s - 1))
        Dim whereText = If(w >= 0, Join(t.GetRange(w + 1, t.Count - w - 1)), "")
        If f < 0 Then Return Join(t)
        Dim fe = If(w >= 0, w, t.Count)
        Dim joins = {"INNER", "LEFT", "RIGHT", "FULL", "CROSS", "JOIN"}
        Dim j = fe, d = 0
        For k = f + 1 To fe - 1
            If t(k).IsOp("(") Then d += 1
            If t(k).IsOp(")") Then d -= 1
            If d = 0 AndAlso (t(k).IsW(joins) OrElse t(k).IsOp(",")) Then j = k : Exit For
        Next
        Dim refToks = t.GetRange(f + 1, j - f - 1).Where(Function(x) x.Kind <> TK.Space AndAlso Not x.IsW("AS")).ToList()
        Dim refAlias = refToks.Last().Value
        Dim tLast = PrevSig(t, s - 1)
        If Not t(tLast).Value.Equals(refAlias, StringComparison.OrdinalIgnoreCase) Then Return Join(t)
        Dim tableToks = refToks
        If refToks.Count >= 2 AndAlso Not refToks(refToks.Count - 2).IsOp(".") Then tableToks = refToks.Take(refToks.Count - 1).ToList()
        Dim newTarget = String.Join("", tableToks.Select(Function(x) x.Text)) & If(tableToks.Count < refToks.Count, " AS " & refToks.Last().Text, "")
        Dim fromText = "", onCond = ""
        If j < fe Then
            If t(j).IsOp(",") Then
                fromText = Join(t.GetRange(j + 1, fe - j - 1))
            Else
                Dim jw = j
                While Not t(jw).IsW("JOIN") : jw += 1 : End While
                Dim o = FindTop(t, jw, fe, "ON")
                If o < 0 Then
                    fromText = Join(t.GetRange(jw + 1, fe - jw - 1))
                Else
                    Dim nextJoin = fe
                    d = 0
                    For k = o + 1 To fe - 1
                        If t(k).IsOp("(") Then d += 1
                        If t(k).IsOp(")") Then d -= 1
                        If d = 0 AndAlso t(k).IsW(joins) Then nextJoin = k : Exit For
                    Next
                    fromText = Join(t.GetRange(jw + 1, o - jw - 1)) & " " & Join(t.GetRange(nextJoin, fe - nextJoin))
                    onCond = Join(t.GetRange(o + 1, nextJoin - o - 1))
                End If
            End If
        End If
        Dim cond = If(onCond <> "" AndAlso whereText <> "", "(" & onCond & ") AND (" & whereText & ")", onCond & whereText)
        Return "UPDATE " & newTarget & " SET " & setText & If(fromText.Trim() <> "", " FROM " & fromText, "") & If(cond <> "", " WHERE " & cond, "")
    End Function

    ' ORDER BY [c] where SQLite finds c ambiguous but one select item is [t].[c]: order by that item.
    Private Sub FixOrderBy(t As List(Of Tok))
        Dim o = FindTop(t, 0, t.Count, "ORDER")
        If o < 0 Then Return
        Dim fr = FindTop(t, 0, t.Count, "FROM")
        If fr < 0 OrElse fr > o Then Return
        Dim items = SplitCommas(t, 1, fr)
        Dim ob = NextSig(t, o + 1)
        For Each rg In SplitCommas(t, ob + 1, t.Count)
            Dim a = NextSig(t, rg(0))
            If a < 0 OrElse Not IsName(t(a)) Then Continue For
            Dim nx = NextSig(t, a + 1)
            If nx >= 0 AndAlso nx < rg(1) AndAlso Not t(nx).IsW("ASC", "DESC") Then Continue For
            Dim found As String = Nothing, hits = 0
            For Each it In items
                Dim sig = t.GetRange(it(0), it(1) - it(0)).Where(Function(x) x.Kind <> TK.Space AndAlso Not x.IsW("DISTINCT")).ToList()
                If sig.Count = 3 AndAlso sig(1).IsOp(".") AndAlso sig(2).Value.Equals(t(a).Value, StringComparison.OrdinalIgnoreCase) Then
                    found = sig(0).Text & "." & sig(2).Text : hits += 1
                End If
            Next
            If hits = 1 Then t(a).Text = found
        Next
    End Sub

    ' Select items without a name (no alias, not a column): SQL Server sends them unnamed.
    ' Nothing when the list holds a *.
    Private Function UnnamedItems(t As List(Of Tok)) As List(Of Boolean)
        Dim a = NextSig(t, 1)
        If a >= 0 AndAlso t(a).IsW("DISTINCT", "ALL") Then a = NextSig(t, a + 1)
        If a >= 0 AndAlso t(a).IsW("TOP") Then
            a = NextSig(t, a + 1)
            If t(a).IsOp("(") Then a = CloseParen(t, a)
            a = NextSig(t, a + 1)
        End If
        If a < 0 Then Return Nothing
        Dim f = FindTop(t, a, t.Count, "FROM", "INTO", "WHERE", "GROUP", "ORDER", "UNION")
        Dim r As New List(Of Boolean)
        For Each rg In SplitCommas(t, a, If(f < 0, t.Count, f))
            Dim sig = t.GetRange(rg(0), rg(1) - rg(0)).Where(Function(x) x.Kind <> TK.Space).ToList()
            If sig.Count = 0 OrElse sig.Last().IsOp("*") Then Return Nothing
            Dim chain = True
            For k = 0 To sig.Count - 1
                If If(k Mod 2 = 0, Not (sig(k).Kind = TK.Ident OrElse sig(k).Kind = TK.Word), Not sig(k).IsOp(".")) Then chain = False
            Next
            Dim last = sig.Last(), prev = If(sig.Count > 1, sig(sig.Count - 2), Nothing)
            Dim aliased = sig.Count > 1 AndAlso (last.Kind = TK.Ident OrElse last.Kind = TK.Str OrElse IsName(last)) AndAlso Not prev.IsOp(".")
            If sig.Count > 2 AndAlso sig(1).IsOp("=") AndAlso IsName(sig(0)) Then aliased = True
            r.Add(Not (chain AndAlso sig.Count Mod 2 = 1) AndAlso Not aliased)
        Next
        Return r
    End Function

    ' ================= database-level statements =================
    Private Function ArgValue(x As Tok) As String
        If x.Kind = TK.Var Then
            Dim p = Prm.FirstOrDefault(Function(q) q.ParameterName.Equals(x.Text, StringComparison.OrdinalIgnoreCase))
            If p Is Nothing Then Throw New SqlError("Must declare the scalar variable """ & x.Text & """.", 137)
            Return CStr(p.Value)
        End If
        Return x.Value
    End Function

    Private Function DatabaseStatement(t0 As List(Of Tok)) As Result
        If InTran Then Throw New SqlError(t0(0).Up & " DATABASE statement not allowed within multi-statement transaction.", 226)
        Dim t = t0.Where(Function(x) x.Kind <> TK.Space).ToList()
        Dim kw = t(0).Up
        If t.Count < 3 OrElse Not t(1).IsW("DATABASE") Then Throw New SqlError(kw & " of this form is not supported by this stand-in.")
        Dim name = ArgValue(t(2))
        Dim after = Function(word As String) As String
                        For k = 3 To t.Count - 2
                            If t(k).IsW(word) Then Return ArgValue(t(If(t(k + 1).IsOp("="), k + 2, k + 1)))
                        Next
                        Return Nothing
                    End Function
        SyncLock Lk
            Select Case kw
                Case "CREATE"
                    If Dbs.ContainsKey(name) Then Throw New SqlError("Database '" & name & "' already exists. Choose a different database name.", 1801)
                    ' Any file options in CREATE DATABASE (ON, LOG ON, FILENAME, SIZE) are
                    ' ignored. The database is always one empty file named after it in DataDir,
                    ' with no log file, whereas SQL Server creates both a data and a log file
                    ' where told.
                    Dim p = IO.Path.Combine(DataDir, name & ".db")
                    File.WriteAllBytes(p, Array.Empty(Of Byte)())
                    Dbs(name) = New DbEntry With {.Name = name, .Path = p}
                Case "DROP"
                    Dim e = GetDb(name, False)
                    ' Only this connection's current database is checked. Other connections that
                    ' have the database open keep using their open SQLite handle after the entry
                    ' and files are removed, while SQL Server refuses the drop with 3702 while any
                    ' session uses the database.
                    If e.Name.Equals(CurrentDb, StringComparison.OrdinalIgnoreCase) Then Throw New SqlError("Cannot drop database """ & name & """ because it is currently in use.", 3702)
                    DetachHere(e.Name)
                    Dbs.Remove(e.Name)
                    For Each f In {e.Path, e.LogPath}
                        Try : If f <> "" Then File.Delete(f)
                        Catch : End Try
                    Next
                Case "BACKUP"
                    Dim e = GetDb(name)
                    Dim dest = ResolvePath(after("DISK"))
                    Directory.CreateDirectory(IO.Path.GetDirectoryName(dest))
                    ' An existing backup file is replaced, and the backup is a plain SQLite copy
                    ' made by VACUUM INTO. SQL Server by default (NOINIT) appends a new backup set
                    ' to the media and writes its own backup format. WITH options such as INIT,
                    ' FORMAT or COMPRESSION are not read.
                    If File.Exists(dest) Then File.Delete(dest)
                    Using c = OpenFile(e.Path)
                        Using cmd = c.CreateCommand()
                            cmd.CommandText = "VACUUM INTO @p"
                            cmd.Parameters.AddWithValue("@p", dest)
                            cmd.ExecuteNonQuery()
                        End Using
                    End Using
                    Return New Result("done")
                Case "RESTORE"
                    Dim src = ResolvePath(after("DISK"))
                    If Not File.Exists(src) Then Throw New SqlError("Cannot open backup device '" & src & "'. Operating system error 2(The system cannot find the file specified.).", 3201)
                    Dim head(15) As Byte
                    Using fs = File.OpenRead(src) : fs.ReadAtLeast(head, 16, False) : End Using
                    ' Only a file that starts with the SQLite header is accepted. A real SQL
                    ' Server backup file is therefore rejected with 3241.
                    If Encoding.ASCII.GetString(head, 0, 15) <> "SQLite format 3" Then Throw New SqlError("The media family on device '" & src & "' is incorrectly formed. SQL Server cannot process this media family.", 3241)
                    Dim dataPath As String = Nothing, logPath = ""
                    For k = 3 To t.Count - 3
                        If t(k).IsW("MOVE") AndAlso t(k + 2).IsW("TO") AndAlso k + 3 < t.Count Then
                            Dim logical = ArgValue(t(k + 1)), p = ResolvePath(ArgValue(t(k + 3)))
                            If logical.EndsWith("_log", StringComparison.OrdinalIgnoreCase) OrElse p.EndsWith(".ldf", StringComparison.OrdinalIgnoreCase) Then logPath = p Else dataPath = p
                        End If
                    Next
                    Dim old As DbEntry = Nothing
                    If Dbs.TryGetValue(name, old) Then
                        If Not t.Any(Function(x) x.IsW("REPLACE")) Then Throw New SqlError("The backup set holds a backup of a database other than the existing '" & name & "' database. (use WITH REPLACE)", 3154)
                        If dataPath Is Nothing Then dataPath = old.Path
                        DetachHere(old.Name)
                        If old.Name.Equals(CurrentDb, StringComparison.OrdinalIgnoreCase) Then Throw New SqlError("Exclusive access could not be obtained because the database is in use.", 3101)
                    End If
                    ' Without a MOVE for the data file and with no existing database of that name,
                    ' the restored data goes to DataDir under the database name, not to the paths
                    ' recorded in the backup as SQL Server would use.
                    If dataPath Is Nothing Then dataPath = IO.Path.Combine(DataDir, name & ".db")
                    Directory.CreateDirectory(IO.Path.GetDirectoryName(dataPath))
                    If Not String.Equals(IO.Path.GetFullPath(src), dataPath) Then
                        If File.Exists(dataPath) Then File.Delete(dataPath)
                        File.Copy(src, dataPath)
                    End If
                    If logPath <> "" Then
                        Directory.CreateDirectory(IO.Path.GetDirectoryName(logPath))
                        ' The log file is only an empty placeholder: nothing here ever reads from
                        ' or writes to it.
                        File.WriteAllBytes(logPath, Array.Empty(Of Byte)())
                    End If
                    If old IsNot Nothing Then Dbs.Remove(old.Name)
                    Dbs(name) = New DbEntry With {.Name = name, .Path = dataPath, .LogPath = logPath}
                Case "ALTER"
                    Dim e = GetDb(name, False)
                    If t.Count > 4 AndAlso t(3).IsW("MODIFY") AndAlso t(4).IsW("FILE") Then
                        Dim fname = after("FILENAME")
                        If fname IsNot Nothing Then
                            Dim logical = If(after("NAME"), "")
                            Dim p = ResolvePath(fname)
                            ' MODIFY FILE only records the new path until SET ONLINE, and never
                            ' moves the file itself, so whoever runs it must copy the file there
                            ' first, as with SQL Server.
                            If logical.EndsWith("_log", StringComparison.OrdinalIgnoreCase) OrElse p.EndsWith(".ldf", StringComparison.OrdinalIgnoreCase) Then e.PendingLog = p Else e.PendingPath = p
                        End If
                    ElseIf t.Count > 4 AndAlso t(3).IsW("MODIFY") AndAlso t(4).IsW("NAME") Then
                        Dim nn = after("NAME")
                        If Dbs.ContainsKey(nn) AndAlso Not nn.Equals(e.Name, StringComparison.OrdinalIgnoreCase) Then Throw New SqlError("The database '" & nn & "' already exists. Specify a unique database name.", 1801)
                        DetachHere(e.Name)
                        Dbs.Remove(e.Name)
                        e.Name = nn
                        Dbs(nn) = e
                        If CurrentDb.Equals(name, StringComparison.OrdinalIgnoreCase) Then CurrentDb = nn
                    ElseIf t.Count > 4 AndAlso t(3).IsW("SET") AndAlso t(4).IsW("OFFLINE") Then
                        If e.Name.Equals(CurrentDb, StringComparison.OrdinalIgnoreCase) Then Throw New SqlError("Cannot take database '" & name & "' offline while connected to it.", 5061)
                        DetachHere(e.Name)
                        e.Offline = True
                    ElseIf t.Count > 4 AndAlso t(3).IsW("SET") AndAlso t(4).IsW("ONLINE") Then
                        If e.PendingPath <> "" Then
                            If Not File.Exists(e.PendingPath) Then Throw New SqlError("Unable to open the physical file """ & e.PendingPath & """. Operating system error 2.", 5120)
                            e.Path = e.PendingPath : e.PendingPath = ""
                        End If
                        If e.PendingLog <> "" Then
                            ' A missing log file at the pending path is created empty, so the
                            ' database comes online without it. Only a missing data file fails
                            ' with 5120.
                            If Not File.Exists(e.PendingLog) Then File.WriteAllBytes(e.PendingLog, Array.Empty(Of Byte)())
                            e.LogPath = e.PendingLog : e.PendingLog = ""
                        End If
                        e.Offline = False
                    End If
            End Select
            ' Save bumps Epoch, and that is what makes every other Engine's next Sync drop its
            ' attachments and reopen or rename its current database. A catalog change not followed
            ' by Save is not seen by other connections.
            Save()
        End SyncLock
        Return New Result("done")
    End Function

    Private Sub DetachHere(name As String)
        If Attached.ContainsKey(name) Then
            Exec("DETACH DATABASE " & QuoteId(name))
            Attached.Remove(name)
            Cols.Clear()
        End If
    End Sub
End Class
