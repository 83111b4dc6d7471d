' A small stand-in for SQL Server for this project's tests and start script: it speaks the TDS
' subset Mono's SqlClient uses and hands statements to SQLite.
' This file: one client connection's TDS conversation (PRELOGIN, LOGIN7, SQL batch, RPC
' sp_executesql, transaction manager requests, attention) and the result tokens.
Imports System.Globalization
Imports System.IO
Imports System.Net.Sockets
Imports System.Numerics
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

Public Class TdsSession
    Private ReadOnly Sock As TcpClient
    Private ReadOnly S As Stream
    Private PacketSize As Integer = 4096
    Private Eng As Engine
    Private ReadOnly Spid As Integer
    Private Shared SpidSeq As Integer = 50
    Private ReadOnly Out As New MemoryStream
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private Shared ReadOnly Base As New DateTime(1900, 1, 1)
    Private Shared ReadOnly IsoRe As New Regex("^\d{4}-\d{2}-\d{2} \d{2}:\d{2}:\d{2}$")

    Public Sub New(c As TcpClient)
        Sock = c : Sock.NoDelay = True : S = c.GetStream()
        Spid = Threading.Interlocked.Increment(SpidSeq)
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type, status As Integer
                Dim msg = ReadMessage(type, status)
                If msg Is Nothing Then Exit Do
                If (status And &H8) <> 0 AndAlso Eng IsNot Nothing Then Eng.Reset() : EnvBytes(18, Nothing, Nothing)
                Select Case type
                    Case &H12 : PreLogin()
                    Case &H10 : Login(msg)
                    Case &H1 : Batch(msg)
                    Case &H3 : Rpc(msg)
                    Case &HE : Tm(msg)
                    Case &H6 : Done(&HFD, &H20, 0, 0)
                    Case Else : Exit Do
                End Select
                Flush()
            Loop
        Catch ex As IOException
        Catch ex As SocketException
        Catch ex As Exception
            Console.Error.WriteLine("session " & Spid & ": " & ex.ToString())
        Finally
            Eng?.Dispose()
            Sock.Close()
        End Try
    End Sub

    ' ---- packets ----
    Private Function ReadFull(buf As Byte(), n As Integer) As Boolean
        Dim got = 0
        While got < n
            Dim k = S.Read(buf, got, n - got)
            If k <= 0 Then Return False
            got += k
        End While
        Return True
    End Function

    Private Function ReadMessage(ByRef type As Integer, ByRef status As Integer) As Byte()
        Dim ms As New MemoryStream, hdr(7) As Byte, first = True
        Do
            If Not ReadFull(hdr, 8) Then Return Nothing
            If first Then type = hdr(0) : status = hdr(1) : first = False
            Dim len = (CInt(hdr(2)) << 8) Or hdr(3)
            If len > 8 Then
                Dim body(len - 9) As Byte
                If Not ReadFull(body, len - 8) Then Return Nothing
                ms.Write(body, 0, body.Length)
            End If
            If (hdr(1) And 1) <> 0 Then Exit Do
        Loop
        Return ms.ToArray()
    End Function

    Private Sub Flush()
        Dim data = Out.ToArray()
        Out.SetLength(0)
        If data.Length = 0 Then Return
        Dim off = 0, id = 1
        Do
            Dim n = Math.Min(PacketSize - 8, data.Length - off)
            Dim last = off + n >= data.Length
            Dim h As Byte() = {4, If(last, 1, 0), CByte((n + 8) >> 8), CByte((n + 8) And 255), CByte(Spid >> 8), CByte(Spid And 255), CByte(id And 255), 0}
            S.Write(h, 0, 8)
            S.Write(data, off, n)
            off += n : id += 1
        Loop While off < data.Length
        S.Flush()
    End Sub

    ' ---- token writing ----
    Private Sub B(v As Integer)
        Out.WriteByte(CByte(v And 255))
    End Sub
    Private Sub U16(v As Integer)
        B(v) : B(v >> 8)
    End Sub
    Private Sub I32(v As Integer)
        Out.Write(BitConverter.GetBytes(v), 0, 4)
    End Sub
    Private Sub I64(v As Long)
        Out.Write(BitConverter.GetBytes(v), 0, 8)
    End Sub
    Private Sub Bytes(b As Byte())
        Out.Write(b, 0, b.Length)
    End Sub
    Private Sub UStr(s As String)
        Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Private Sub BVarChar(s As String)
        If s.Length > 255 Then s = s.Substring(0, 255)
        B(s.Length) : UStr(s)
    End Sub

    Private Sub Done(token As Integer, status As Integer, cmd As Integer, count As Long)
        B(token) : U16(status) : U16(cmd) : I64(count)
    End Sub
    Private Sub EnvStr(type As Integer, nv As String, ov As String)
        B(&HE3) : U16(3 + 2 * nv.Length + 2 * ov.Length) : B(type) : BVarChar(nv) : BVarChar(ov)
    End Sub
    Private Sub EnvBytes(type As Integer, nv As Byte(), ov As Byte())
        nv = If(nv, Array.Empty(Of Byte)()) : ov = If(ov, Array.Empty(Of Byte)())
        B(&HE3) : U16(3 + nv.Length + ov.Length) : B(type) : B(nv.Length) : Bytes(nv) : B(ov.Length) : Bytes(ov)
    End Sub
    Private Sub ErrorTok(number As Integer, cls As Integer, msg As String)
        If msg.Length > 4000 Then msg = msg.Substring(0, 4000)
        Dim server = "127.0.0.1"
        ' The server name, state 1 and line number 1 are fixed, where SQL Server reports its own
        ' name and the failing line.
        B(&HAA) : U16(4 + 1 + 1 + 2 + 2 * msg.Length + 1 + 2 * server.Length + 1 + 4)
        I32(number) : B(1) : B(cls) : U16(msg.Length) : UStr(msg) : BVarChar(server) : B(0) : I32(1)
    End Sub

    ' ---- requests ----
    Private Sub PreLogin()
        ' options VERSION, ENCRYPTION (2 = not supported), INSTOPT, THREADID, MARS, terminator
        Dim lens = {6, 1, 1, 4, 1}
        Dim off = lens.Length * 5 + 1
        For k = 0 To lens.Length - 1
            B(k) : B(off >> 8) : B(off) : B(0) : B(lens(k))
            off += lens(k)
        Next
        B(&HFF)
        ' ENCRYPTION answers 2, not supported, so no TLS is offered, unlike SQL Server, which can
        ' encrypt the session.
        Bytes({16, 0, 3, &HE8, 0, 0}) : B(2) : B(0) : I32(Spid) : B(0)
    End Sub

    Private Sub Login(msg As Byte())
        Dim ver = BitConverter.ToUInt32(msg, 4)
        Dim ps = BitConverter.ToInt32(msg, 8)
        PacketSize = If(ps < 512 OrElse ps > 32767, 4096, ps)
        ' Only the database name is read from LOGIN7; the user name and password are neither read
        ' nor checked, while SQL Server authenticates the login.
        Dim db = Encoding.Unicode.GetString(msg, BitConverter.ToUInt16(msg, 68), 2 * BitConverter.ToUInt16(msg, 70))
        Try
            Eng = New Engine(db)
        Catch ex As Exception
            ErrorTok(4060, 11, "Cannot open database """ & db & """ requested by the login. The login failed. " & ex.Message)
            Done(&HFD, 2, 0, 0)
            Return
        End Try
        EnvStr(1, Eng.CurrentDb, "master")
        EnvBytes(7, Collation, Nothing)
        Dim prog = "Microsoft SQL Server"
        B(&HAD) : U16(1 + 4 + 1 + 2 * prog.Length + 4) : B(1)
        B(CInt(ver >> 24)) : B(CInt((ver >> 16) And 255)) : B(CInt((ver >> 8) And 255)) : B(CInt(ver And 255))
        BVarChar(prog) : Bytes({16, 0, 3, &HE8})
        EnvStr(4, PacketSize.ToString(), "4096")
        Done(&HFD, 0, 0, 0)
    End Sub

    Private Function SkipHeaders(msg As Byte()) As Integer
        If msg.Length < 4 Then Return 0
        Dim total = BitConverter.ToUInt32(msg, 0)
        Return If(total >= 4 AndAlso total <= msg.Length AndAlso total < 4096, CInt(total), 0)
    End Function

    Private Sub Batch(msg As Byte())
        If Eng Is Nothing Then Return
        Dim p = SkipHeaders(msg)
        WriteResults(Eng.Execute(Encoding.Unicode.GetString(msg, p, msg.Length - p)), False, False)
    End Sub

    Private Sub Tm(msg As Byte())
        Dim p = SkipHeaders(msg)
        Dim req = BitConverter.ToUInt16(msg, p)
        Dim r As Result
        Try
            Select Case req
                Case 5 : r = Eng.BeginTran()
                Case 7 : r = Eng.EndTran(True)
                Case 8 : r = Eng.EndTran(False)
                Case Else : Throw New SqlError("Transaction manager request " & req & " is not supported by this stand-in.")
            End Select
        Catch ex As Exception
            r = Engine.ToError(ex)
        End Try
        WriteResults({r}.ToList(), False, False)
    End Sub

    Private Sub Rpc(msg As Byte())
        Dim p = SkipHeaders(msg)
        While p < msg.Length
            Dim nameLen = BitConverter.ToUInt16(msg, p) : p += 2
            Dim proc As String
            If nameLen = &HFFFF Then
                Dim id = BitConverter.ToUInt16(msg, p) : p += 2
                ' Procedure id 10 is sp_executesql; every other procedure, by id or by name, gets
                ' error 2812 here although SQL Server provides it.
                proc = If(id = 10, "sp_executesql", "procedure id " & id)
            Else
                proc = Encoding.Unicode.GetString(msg, p, 2 * nameLen) : p += 2 * nameLen
            End If
            p += 2
            Dim names As New List(Of String), values As New List(Of Object)
            While p < msg.Length AndAlso msg(p) <> &H80 AndAlso msg(p) <> &HFF
                Dim nl = msg(p) : p += 1
                names.Add(Encoding.Unicode.GetString(msg, p, 2 * nl)) : p += 2 * nl
                ' The status byte is skipped, so an output parameter is never sent back in a
                ' RETURNVALUE token as SQL Server would.
                p += 1
                values.Add(ReadValue(msg, p))
            End While
            Dim more = p < msg.Length
            If more Then p += 1
            Dim res As List(Of Result)
            If Not proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) OrElse values.Count = 0 Then
                res = {Engine.ToError(New SqlError("Could not find stored procedure '" & proc & "'.", 2812))}.ToList()
            Else
                Dim prms As New List(Of SqliteParameter)
                ' The declaration list in values(1) is not used; each parameter takes its type
                ' from the value sent, whereas SQL Server types it by that list.
                For k = 2 To values.Count - 1
                    prms.Add(New SqliteParameter(If(names(k).StartsWith("@"), names(k), "@" & names(k)), If(values(k), DBNull.Value)))
                Next
                res = Eng.Execute(CStr(values(0)), prms)
            End If
            WriteResults(res, True, more)
        End While
    End Sub

    Private Function ReadValue(m As Byte(), ByRef p As Integer) As Object
        Dim ty = m(p) : p += 1
        Dim len As Integer, scale = 0
        Select Case ty
            Case &H1F : Return Nothing
            Case &H30, &H32 : len = 1
            Case &H34 : len = 2
            Case &H38, &H3B, &H7A, &H3A : len = 4
            Case &H7F, &H3E, &H3C, &H3D : len = 8
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                p += 1 : len = m(p) : p += 1
            Case &H6A, &H6C, &H37, &H3F
                scale = m(p + 2) : p += 3 : len = m(p) : p += 1
            Case &H28 : len = m(p) : p += 1
            Case &H29, &H2A, &H2B
                scale = m(p) : p += 1 : len = m(p) : p += 1
            Case &HA5, &HA7, &HAD, &HAF, &HE7, &HEF
                Dim max = BitConverter.ToUInt16(m, p) : p += 2
                If ty = &HA7 OrElse ty = &HAF OrElse ty = &HE7 OrElse ty = &HEF Then p += 5
                Dim data As Byte()
                If max = &HFFFF Then
                    Dim total = BitConverter.ToUInt64(m, p) : p += 8
                    If total = &HFFFFFFFFFFFFFFFFUL Then Return Nothing
                    Dim ms As New MemoryStream
                    Do
                        Dim cl = BitConverter.ToInt32(m, p) : p += 4
                        If cl = 0 Then Exit Do
                        ms.Write(m, p, cl) : p += cl
                    Loop
                    data = ms.ToArray()
                Else
                    Dim l = BitConverter.ToUInt16(m, p) : p += 2
                    If l = &HFFFF Then Return Nothing
                    data = m.Skip(p).Take(l).ToArray() : p += l
                End If
                Return Decode(ty, data, 0)
            Case &H22, &H23, &H63
                p += 4
                If ty <> &H22 Then p += 5
                Dim l = BitConverter.ToInt32(m, p) : p += 4
                If l = -1 Then Return Nothing
                Dim data = m.Skip(p).Take(l).ToArray() : p += l
                Return Decode(If(ty = &H22, &HA5, If(ty = &H23, &HA7, &HE7)), data, 0)
            Case Else
                Throw New SqlError("Parameter type 0x" & Hex(ty) & " is not supported by this stand-in.")
        End Select
        If len = 0 Then Return Nothing
        Dim d = m.Skip(p).Take(len).ToArray() : p += len
        Return Decode(ty, d, scale)
    End Function

    Private Function Decode(ty As Integer, d As Byte(), scale As Integer) As Object
        Select Case ty
            Case &H30, &H32, &H34, &H38, &H7F, &H26
                Select Case d.Length
                    Case 1 : Return CLng(d(0))
                    Case 2 : Return CLng(BitConverter.ToInt16(d, 0))
                    Case 4 : Return CLng(BitConverter.ToInt32(d, 0))
                    Case Else : Return BitConverter.ToInt64(d, 0)
                End Select
            Case &H68 : Return If(d(0) <> 0, 1L, 0L)
            Case &H3B, &H3E, &H6D
                Return If(d.Length = 4, CDbl(BitConverter.ToSingle(d, 0)), BitConverter.ToDouble(d, 0))
            Case &H3C, &H7A, &H6E
                Dim v = If(d.Length = 4, CLng(BitConverter.ToInt32(d, 0)), (CLng(BitConverter.ToInt32(d, 0)) << 32) Or BitConverter.ToUInt32(d, 4))
                Return v / 10000.0
            Case &H3D, &H3A, &H6F
                ' Both datetime forms go through Iso, which keeps whole seconds, so milliseconds
                ' in a parameter are lost.
                If d.Length = 4 Then Return Iso(Base.AddDays(BitConverter.ToUInt16(d, 0)).AddMinutes(BitConverter.ToUInt16(d, 2)))
                Return Iso(Base.AddDays(BitConverter.ToInt32(d, 0)).AddMilliseconds(BitConverter.ToUInt32(d, 4) * 10.0 / 3.0))
            Case &H24 : Return New Guid(d).ToString()
            Case &H6A, &H6C, &H37, &H3F
                Dim mag As New BigInteger(d.Skip(1).Concat({CByte(0)}).ToArray())
                ' decimal and numeric parameters become Double, as money does above, so digits
                ' beyond its precision are lost.
                Dim v = CDbl(mag) / Math.Pow(10, scale)
                Return If(d(0) = 0, -v, v)
            Case &H28 : Return Iso(New DateTime(1, 1, 1).AddDays(d(0) Or (CInt(d(1)) << 8) Or (CInt(d(2)) << 16)))
            Case &H29, &H2A, &H2B
                Dim tl = If(ty = &H29, d.Length, If(ty = &H2A, d.Length - 3, d.Length - 5))
                Dim ticks As Long = 0
                For k = tl - 1 To 0 Step -1 : ticks = (ticks << 8) Or d(k) : Next
                Dim tod = TimeSpan.FromTicks(CLng(ticks * Math.Pow(10, 7 - scale)))
                If ty = &H29 Then Return tod.ToString("hh\:mm\:ss")
                Dim days = d(tl) Or (CInt(d(tl + 1)) << 8) Or (CInt(d(tl + 2)) << 16)
                Dim dt = New DateTime(1, 1, 1).AddDays(days).Add(tod)
                If ty = &H2B Then dt = dt.AddMinutes(BitConverter.ToInt16(d, tl + 3))
                Return Iso(dt)
            ' The collation sent with the type was skipped, and single-byte text is always read as
            ' Latin-1.
            Case &HA7, &HAF : Return Encoding.Latin1.GetString(d)
            Case &HE7, &HEF : Return Encoding.Unicode.GetString(d)
            Case Else : Return d
        End Select
    End Function

    ' ---- results ----
    Private Sub WriteResults(res As List(Of Result), rpc As Boolean, moreRpc As Boolean)
        Dim dt = If(rpc, &HFF, &HFD)
        Dim failed = False
        For k = 0 To res.Count - 1
            Dim r = res(k)
            Dim more = If(rpc OrElse k < res.Count - 1, 1, 0)
            Select Case r.Kind
                Case "rows"
                    WriteRowset(r)
                    Done(dt, more Or If(Eng.NoCount, 0, &H10), &HC1, r.Count)
                ' &H10 is set here whatever Eng.NoCount holds; SQL Server clears the count flag
                ' under SET NOCOUNT ON.
                Case "count" : Done(dt, more Or &H10, r.CurCmd, r.Count)
                Case "begin"
                    EnvBytes(8, BitConverter.GetBytes(Eng.TranId), Nothing) : Done(dt, more, 0, 0)
                Case "commit", "rollback"
                    EnvBytes(If(r.Kind = "commit", 9, 10), Nothing, BitConverter.GetBytes(Eng.TranId)) : Done(dt, more, 0, 0)
                Case "error"
                    ErrorTok(r.Number, 16, r.Message) : Done(dt, more Or 2, 0, 0) : failed = True
                Case Else : Done(dt, more, 0, 0)
            End Select
        Next
        If res.Count = 0 AndAlso Not rpc Then Done(&HFD, 0, 0, 0)
        If rpc Then
            B(&H79) : I32(If(failed, 1, 0))
            Done(&HFE, If(failed, 2, 0) Or If(moreRpc, 1, 0), &HE0, 0)
        End If
    End Sub

    Private Function Kind(decl As String, rows As List(Of Object()), i As Integer) As String
        Dim cat = If(decl Is Nothing OrElse decl = "INTEGER" OrElse decl = "REAL" OrElse decl = "TEXT" OrElse decl = "BLOB", "", TypeCat(decl))
        Dim hasInt = False, hasReal = False, hasText = False, hasBlob = False, allIso = True, big = False, longText = False
        For Each row In rows
            Dim v = row(i)
            If TypeOf v Is Long Then
                hasInt = True
                If CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue Then big = True
            ElseIf TypeOf v Is Double Then
                hasReal = True
            ElseIf TypeOf v Is String Then
                hasText = True
                If Not IsoRe.IsMatch(CStr(v)) Then allIso = False
                If CStr(v).Length > 4000 Then longText = True
            ElseIf TypeOf v Is Byte() Then
                hasBlob = True
            End If
        Next
        ' Without a known declared type the column type is guessed from the rows: no rows gives
        ' int, and text all shaped yyyy-MM-dd HH:mm:ss goes out as datetime; SQL Server uses the
        ' schema.
        If cat = "" Then
            If hasBlob AndAlso Not (hasInt OrElse hasReal OrElse hasText) Then
                cat = "binary"
            ElseIf hasText Then
                cat = If(allIso AndAlso Not hasInt AndAlso Not hasReal AndAlso Not hasBlob, "datetime", "text")
            ElseIf hasReal Then
                cat = "float"
            Else
                cat = "int"
            End If
        End If
        If cat = "int" AndAlso big Then cat = "bigint"
        If cat = "text" AndAlso longText Then cat = "textmax"
        Return cat
    End Function

    Private Sub WriteRowset(r As Result)
        Dim n = r.Names.Count
        Dim kinds(n - 1) As String
        B(&H81) : U16(n)
        For i = 0 To n - 1
            kinds(i) = Kind(r.Types(i), r.Rows, i)
            ' Every column is announced nullable with user type 0, decimal and money go out as
            ' float and char types as nvarchar; SQL Server reports each column's real type and
            ' nullability.
            I32(0) : U16(1)
            Select Case kinds(i)
                Case "int" : B(&H26) : B(4)
                Case "bigint" : B(&H26) : B(8)
                Case "float" : B(&H6D) : B(8)
                Case "bit" : B(&H68) : B(1)
                Case "datetime" : B(&H6F) : B(8)
                Case "text" : B(&HE7) : U16(8000) : Bytes(Collation)
                Case "textmax" : B(&HE7) : U16(&HFFFF) : Bytes(Collation)
                Case Else : B(&HA5) : U16(&HFFFF)
            End Select
            BVarChar(r.Names(i))
        Next
        For Each row In r.Rows
            B(&HD1)
            For i = 0 To n - 1
                WriteValue(kinds(i), row(i))
            Next
        Next
    End Sub

    Private Shared Function ToDbl(v As Object) As Double?
        If TypeOf v Is Long OrElse TypeOf v Is Double Then Return CDbl(v)
        Dim d As Double
        If TypeOf v Is String AndAlso Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return d
        Return Nothing
    End Function

    Private Shared Function ToText(v As Object) As String
        If TypeOf v Is Double Then Return CDbl(v).ToString("R", CultureInfo.InvariantCulture)
        If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(DirectCast(v, Byte()))
        Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function

    Private Sub WriteValue(k As String, v As Object)
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        Select Case k
            Case "int", "bigint", "float", "bit"
                Dim d = If(isNull, Nothing, ToDbl(v))
                If k = "bit" AndAlso Not isNull AndAlso Not d.HasValue Then
                    Dim s = CStr(v).Trim()
                    If s.Equals("true", StringComparison.OrdinalIgnoreCase) Then d = 1
                    If s.Equals("false", StringComparison.OrdinalIgnoreCase) OrElse s = "" Then d = 0
                End If
                If Not d.HasValue Then B(0) : Return
                Select Case k
                    ' Values outside the int range are clamped and fractions truncated; SQL Server
                    ' would raise an overflow instead.
                    Case "int" : B(4) : I32(CInt(Math.Truncate(Math.Max(Integer.MinValue, Math.Min(Integer.MaxValue, d.Value)))))
                    Case "bigint" : B(8) : I64(CLng(Math.Truncate(d.Value)))
                    Case "float" : B(8) : Bytes(BitConverter.GetBytes(d.Value))
                    Case Else : B(1) : B(If(d.Value <> 0, 1, 0))
                End Select
            Case "datetime"
                Dim dt As DateTime? = Nothing
                If TypeOf v Is String Then
                    Dim s = CStr(v).Trim()
                    dt = If(s = "", Base, ParseClientDate(s))
                End If
                If Not dt.HasValue Then B(0) : Return
                Dim x = dt.Value
                ' Years before 1753 become 1753-01-01, where SQL Server's datetime rejects such
                ' dates.
                If x.Year < 1753 Then x = New DateTime(1753, 1, 1)
                B(8) : I32((x.Date - Base).Days) : I32(CInt(Math.Min(25919999, Math.Round(x.TimeOfDay.TotalMilliseconds * 0.3))))
            Case "text"
                If isNull Then U16(&HFFFF) : Return
                Dim b = Encoding.Unicode.GetBytes(ToText(v))
                U16(b.Length) : Bytes(b)
            Case Else
                If isNull Then I64(-1) : Return
                Dim b = If(TypeOf v Is Byte() AndAlso k <> "textmax", DirectCast(v, Byte()), If(k = "textmax", Encoding.Unicode.GetBytes(ToText(v)), Encoding.UTF8.GetBytes(ToText(v))))
                I64(b.Length)
                If b.Length > 0 Then I32(b.Length) : Bytes(b)
                I32(0)
        End Select
    End Sub
End Class
