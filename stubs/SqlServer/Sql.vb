' A small stand-in for SQL Server for this project's tests and start script: it speaks the TDS
' subset Mono's SqlClient uses and hands statements to SQLite.
' This file: the T-SQL tokenizer, the batch splitter, client date parsing and the rewrites that need
' no knowledge of the schema.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

Public Enum TK
    Space
    Word
    Ident
    Str
    Num
    Var
    Op
End Enum

Public Class Tok
    Public Kind As TK
    Public Text As String   ' what is sent to SQLite
    Public Value As String  ' identifier name, string content, word text
    Public Sub New(k As TK, t As String, Optional v As String = Nothing)
        Kind = k : Text = t : Value = If(v, t)
    End Sub
    Public Function IsW(ParamArray words As String()) As Boolean
        If Kind <> TK.Word Then Return False
        For Each w In words
            If String.Equals(Value, w, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function
    Public Function IsOp(ParamArray ops As String()) As Boolean
        Return Kind = TK.Op AndAlso Array.IndexOf(ops, Text) >= 0
    End Function
    Public ReadOnly Property Up As String
        Get
            Return If(Kind = TK.Word, Value.ToUpperInvariant(), "")
        End Get
    End Property
End Class

Public Class SqlError
    Inherits Exception
    Public Number As Integer
    Public Sub New(msg As String, Optional num As Integer = 50000)
        MyBase.New(msg)
        Number = num
    End Sub
End Class

Public Module Sql
    Private ReadOnly Reserved As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "NULL", "IS", "IN", "BETWEEN", "LIKE", "AS", "ON",
        "JOIN", "INNER", "LEFT", "RIGHT", "FULL", "OUTER", "CROSS", "GROUP", "ORDER", "BY", "HAVING", "UNION",
        "ALL", "DISTINCT", "TOP", "INSERT", "INTO", "VALUES", "UPDATE", "SET", "DELETE", "CASE", "WHEN",
        "THEN", "ELSE", "END", "EXISTS", "ASC", "DESC", "WITH", "LIMIT", "EXCEPT", "INTERSECT"}

    Public Function Tokenize(s As String) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0, n = s.Length
        While i < n
            Dim c = s(i)
            Dim nx As Char = If(i + 1 < n, s(i + 1), ChrW(0))
            Dim j As Integer
            If Char.IsWhiteSpace(c) Then
                j = i
                While j < n AndAlso Char.IsWhiteSpace(s(j)) : j += 1 : End While
                r.Add(New Tok(TK.Space, s.Substring(i, j - i)))
            ElseIf c = "-"c AndAlso nx = "-"c Then
                j = s.IndexOf(ChrW(10), i) : If j < 0 Then j = n
                r.Add(New Tok(TK.Space, " "))
            ElseIf c = "/"c AndAlso nx = "*"c Then
                j = s.IndexOf("*/", i + 2, StringComparison.Ordinal) : j = If(j < 0, n, j + 2)
                r.Add(New Tok(TK.Space, " "))
            ElseIf c = "["c OrElse c = """"c Then
                Dim close = If(c = "["c, "]"c, """"c)
                Dim sb As New StringBuilder
                j = i + 1
                While j < n
                    If s(j) = close Then
                        If j + 1 < n AndAlso s(j + 1) = close Then sb.Append(close) : j += 2 : Continue While
                        Exit While
                    End If
                    sb.Append(s(j)) : j += 1
                End While
                j += 1
                Dim nm = sb.ToString()
                r.Add(New Tok(TK.Ident, If(nm.IndexOf(close) < 0 AndAlso c = "["c, s.Substring(i, j - i), QuoteId(nm)), nm))
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso nx = "'"c) Then
                j = If(c = "'"c, i + 1, i + 2)
                Dim sb As New StringBuilder
                While j < n
                    If s(j) = "'"c Then
                        If j + 1 < n AndAlso s(j + 1) = "'"c Then sb.Append("'"c) : j += 2 : Continue While
                        Exit While
                    End If
                    sb.Append(s(j)) : j += 1
                End While
                If j >= n Then Throw New SqlError("Unclosed quotation mark after the character string '" & sb.ToString() & "'.", 105)
                j += 1
                r.Add(StrTok(sb.ToString()))
            ElseIf c = "0"c AndAlso (nx = "x"c OrElse nx = "X"c) Then
                j = i + 2
                While j < n AndAlso Uri.IsHexDigit(s(j)) : j += 1 : End While
                Dim hex = s.Substring(i + 2, j - i - 2)
                If hex.Length Mod 2 = 1 Then hex = "0" & hex
                r.Add(New Tok(TK.Num, "X'" & hex & "'"))
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso Char.IsDigit(nx)) Then
                j = i
                While j < n AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c) : j += 1 : End While
                If j < n AndAlso (s(j) = "e"c OrElse s(j) = "E"c) Then
                    Dim k = j + 1
                    If k < n AndAlso (s(k) = "+"c OrElse s(k) = "-"c) Then k += 1
                    If k < n AndAlso Char.IsDigit(s(k)) Then
                        j = k
                        While j < n AndAlso Char.IsDigit(s(j)) : j += 1 : End While
                    End If
                End If
                r.Add(New Tok(TK.Num, s.Substring(i, j - i)))
            ElseIf c = "@"c Then
                j = i + 1
                If j < n AndAlso s(j) = "@"c Then j += 1
                While j < n AndAlso IsWordChar(s(j)) : j += 1 : End While
                r.Add(New Tok(TK.Var, s.Substring(i, j - i)))
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                j = i
                While j < n AndAlso IsWordChar(s(j)) : j += 1 : End While
                r.Add(New Tok(TK.Word, s.Substring(i, j - i)))
            Else
                Dim two = If(i + 1 < n, s.Substring(i, 2), "")
                If two = "<=" OrElse two = ">=" OrElse two = "<>" OrElse two = "!=" OrElse two = "||" Then
                    r.Add(New Tok(TK.Op, two)) : j = i + 2
                ElseIf two = "!<" OrElse two = "!>" Then
                    r.Add(New Tok(TK.Op, If(two = "!<", ">=", "<="))) : j = i + 2
                Else
                    r.Add(New Tok(TK.Op, c.ToString())) : j = i + 1
                End If
            End If
            i = j
        End While
        Return r
    End Function

    Private Function IsWordChar(c As Char) As Boolean
        Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "$"c OrElse c = "#"c OrElse c = "@"c
    End Function

    Public Function IdentTok(name As String) As Tok
        Return New Tok(TK.Ident, QuoteId(name), name)
    End Function
    Public Function StrTok(v As String) As Tok
        Return New Tok(TK.Str, "'" & v.Replace("'", "''") & "'", v)
    End Function
    Public Function QuoteId(name As String) As String
        Return """" & name.Replace("""", """""") & """"
    End Function
    Public Function Join(t As IEnumerable(Of Tok)) As String
        Dim sb As New StringBuilder
        For Each x In t : sb.Append(x.Text) : Next
        Return sb.ToString().Trim()
    End Function

    ' Index of the next / previous non-space token (or -1).
    Public Function NextSig(t As List(Of Tok), i As Integer) As Integer
        While i < t.Count
            If t(i).Kind <> TK.Space Then Return i
            i += 1
        End While
        Return -1
    End Function
    Public Function PrevSig(t As List(Of Tok), i As Integer) As Integer
        While i >= 0
            If t(i).Kind <> TK.Space Then Return i
            i -= 1
        End While
        Return -1
    End Function
    Public Function IsName(x As Tok) As Boolean
        Return x.Kind = TK.Ident OrElse (x.Kind = TK.Word AndAlso Not Reserved.Contains(x.Value))
    End Function
    ' Index of the parenthesis closing the one at i.
    Public Function CloseParen(t As List(Of Tok), i As Integer) As Integer
        Dim d = 0
        For k = i To t.Count - 1
            If t(k).IsOp("(") Then d += 1
            If t(k).IsOp(")") Then d -= 1 : If d = 0 Then Return k
        Next
        Throw New SqlError("Incorrect syntax: missing ')'.", 102)
    End Function
    ' Top-level positions of a word in t(a..b-1); depth counted from a.
    Public Function FindTop(t As List(Of Tok), a As Integer, b As Integer, ParamArray words As String()) As Integer
        Dim d = 0
        For k = a To b - 1
            If t(k).IsOp("(") Then d += 1
            If t(k).IsOp(")") Then d -= 1
            If d = 0 AndAlso t(k).IsW(words) Then Return k
        Next
        Return -1
    End Function
    ' Splits t(a..b-1) at top-level commas into [start, end) ranges.
    Public Function SplitCommas(t As List(Of Tok), a As Integer, b As Integer) As List(Of Integer())
        Dim r As New List(Of Integer()), d = 0, s = a
        For k = a To b - 1
            If t(k).IsOp("(") Then d += 1
            If t(k).IsOp(")") Then d -= 1
            If d = 0 AndAlso t(k).IsOp(",") Then r.Add({s, k}) : s = k + 1
        Next
        r.Add({s, b})
        Return r
    End Function

    ' Splits a batch into statements at top-level statement keywords (and ';').
    Public Function SplitStatements(t As List(Of Tok)) As List(Of List(Of Tok))
        Dim res As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok), first = "", prev = "", insBody = False, d = 0
        For Each x In t
            If x.IsOp("(") Then d += 1
            If x.IsOp(")") Then d -= 1
            Dim split = False
            If d = 0 AndAlso x.IsOp(";") Then
                If first <> "" Then res.Add(cur)
                cur = New List(Of Tok) : first = "" : prev = "" : insBody = False
                Continue For
            End If
            If d = 0 AndAlso x.Kind = TK.Word AndAlso first <> "" Then
                Select Case x.Up
                    Case "SELECT"
                        If prev = "UNION" OrElse prev = "ALL" OrElse prev = "EXCEPT" OrElse prev = "INTERSECT" OrElse prev = "AS" Then
                        ElseIf first = "INSERT" AndAlso Not insBody Then
                            insBody = True
                        Else
                            split = True
                        End If
                    Case "INSERT", "UPDATE", "DELETE" : split = prev <> "ON"
                    Case "ALTER", "CREATE", "BACKUP", "RESTORE", "TRUNCATE", "USE", "BEGIN" : split = True
                    Case "DROP" : split = first <> "ALTER"
                    Case "COMMIT", "ROLLBACK" : split = first <> "ALTER"
                    Case "SET" : split = first <> "UPDATE" AndAlso first <> "ALTER"
                    Case "VALUES" : insBody = True
                End Select
            End If
            If split Then
                res.Add(cur)
                cur = New List(Of Tok) : first = "" : insBody = False
            End If
            If first = "" AndAlso x.Kind = TK.Space Then Continue For
            cur.Add(x)
            If first = "" Then first = If(x.Kind = TK.Word, x.Up, "?")
            If x.Kind <> TK.Space Then prev = x.Up
        Next
        If first <> "" Then res.Add(cur)
        Return res
    End Function

    ' ---- dates as the client writes them ----
    Private ReadOnly TimePart As String = "(?:[ T]+(?<h>\d{1,2}):(?<mi>\d{2})(?::(?<s>\d{2})(?:\.(?<f>\d{1,7}))?)?\s*(?<ap>[AaPp]\.?[Mm]\.?)?)?\s*$"
    Private ReadOnly ReMon As New Regex("^\s*(?<d>\d{1,2})[-/ ](?<mon>[A-Za-z]{3,9})[-/ ,]+(?<y>\d{2,4})" & TimePart)
    Private ReadOnly ReMonFirst As New Regex("^\s*(?<mon>[A-Za-z]{3,9})\.? +(?<d>\d{1,2}),? +(?<y>\d{4})" & TimePart)
    Private ReadOnly ReIso As New Regex("^\s*(?<y>\d{4})[-/.](?<m>\d{1,2})[-/.](?<d>\d{1,2})" & TimePart)
    Private ReadOnly ReSlash As New Regex("^\s*(?<a>\d{1,2})(?<sep>[-/.])(?<b>\d{1,2})\k<sep>(?<y>\d{4})" & TimePart)
    Private ReadOnly Months As String() = {"JAN", "FEB", "MAR", "APR", "MAY", "JUN", "JUL", "AUG", "SEP", "OCT", "NOV", "DEC"}

    ' Reads '14-Dec-2026', '14-Dec-2026 11:59:59 PM', '12/14/2026 [time]' (slash: month first),
    ' '14-12-2026' (dash or dot: day first), 'yyyy-MM-dd[ HH:mm:ss]'.
    Public Function ParseClientDate(s As String) As DateTime?
        If s Is Nothing OrElse s.Length > 40 Then Return Nothing
        Dim y, mo, d As Integer
        Dim m = ReIso.Match(s)
        If m.Success Then
            y = CInt(m.Groups("y").Value) : mo = CInt(m.Groups("m").Value) : d = CInt(m.Groups("d").Value)
        Else
            m = ReMon.Match(s)
            If Not m.Success Then m = ReMonFirst.Match(s)
            If m.Success Then
                Dim mon = m.Groups("mon").Value.ToUpperInvariant()
                mo = Array.IndexOf(Months, mon.Substring(0, 3)) + 1
                If mo = 0 Then Return Nothing
                d = CInt(m.Groups("d").Value) : y = CInt(m.Groups("y").Value)
            Else
                m = ReSlash.Match(s)
                If Not m.Success Then Return Nothing
                Dim a = CInt(m.Groups("a").Value), b = CInt(m.Groups("b").Value)
                y = CInt(m.Groups("y").Value)
                Dim monthFirst = m.Groups("sep").Value = "/"
                ' Dash and dot dates are read day first, and a first or second field above 12
                ' switches the order; SQL Server under the us_english mdy date format reads all
                ' three separators month first and rejects such a date instead of switching.
                If monthFirst AndAlso a > 12 Then monthFirst = False
                If Not monthFirst AndAlso b > 12 AndAlso a <= 12 Then monthFirst = True
                If monthFirst Then mo = a : d = b Else d = a : mo = b
            End If
        End If
        If y < 100 Then y += If(y < 50, 2000, 1900)
        Dim h = 0, mi = 0, sec = 0
        If m.Groups("h").Success Then
            h = CInt(m.Groups("h").Value) : mi = CInt(m.Groups("mi").Value)
            If m.Groups("s").Success Then sec = CInt(m.Groups("s").Value)
            Dim ap = m.Groups("ap").Value.ToUpperInvariant()
            If ap.StartsWith("P") AndAlso h < 12 Then h += 12
            If ap.StartsWith("A") AndAlso h = 12 Then h = 0
        End If
        Try
            Return New DateTime(y, mo, d, h, mi, sec)
        Catch
            ' An impossible date such as 2026-02-30 gives Nothing here; SQL Server raises an
            ' out-of-range conversion error.
            Return Nothing
        End Try
    End Function

    Public Function Iso(d As DateTime) As String
        Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
    End Function

    ' Declared SQL Server type → category: int, bigint, float, bit, datetime, text, binary or "".
    Public Function TypeCat(decl As String) As String
        If String.IsNullOrEmpty(decl) Then Return ""
        Dim t = decl.ToLowerInvariant().Trim()
        Dim p = t.IndexOf("("c) : If p >= 0 Then t = t.Substring(0, p).Trim()
        Select Case t
            Case "int", "integer", "smallint", "tinyint" : Return "int"
            Case "bigint" : Return "bigint"
            Case "float", "real", "double", "decimal", "numeric", "money", "smallmoney" : Return "float"
            Case "bit" : Return "bit"
            Case "datetime", "date", "smalldatetime", "datetime2" : Return "datetime"
            Case "varchar", "nvarchar", "char", "nchar", "text", "ntext", "sysname", "uniqueidentifier", "xml" : Return "text"
            Case "varbinary", "binary", "image", "blob" : Return "binary"
        End Select
        Return ""
    End Function

    ' Rewrites needing no schema: ISNULL, GETDATE(), SCOPE_IDENTITY(), @@IDENTITY, IN (), TOP n, CONVERT.
    Public Sub PlainRewrites(t As List(Of Tok))
        For i = 0 To t.Count - 1
            Dim x = t(i)
            Dim nx = NextSig(t, i + 1)
            Dim nextIsParen = nx >= 0 AndAlso t(nx).IsOp("(")
            If x.IsW("ISNULL") AndAlso nextIsParen Then
                ' SQLite's IFNULL keeps the type of whichever argument it returns; SQL Server's
                ' ISNULL gives the type of its first argument, truncating a longer replacement.
                x.Text = "IFNULL"
            ElseIf x.IsW("GETDATE", "SCOPE_IDENTITY") AndAlso nextIsParen Then
                Dim cp = CloseParen(t, nx)
                ' The time is cut to whole seconds, where GETDATE keeps milliseconds.
                ' last_insert_rowid() gives 0 when the connection has inserted nothing and counts
                ' trigger inserts, while SCOPE_IDENTITY gives NULL and sees only the current
                ' scope.
                x.Text = If(x.IsW("GETDATE"), "(strftime('%Y-%m-%d %H:%M:%S','now','localtime'))", "last_insert_rowid()")
                For k = nx To cp : t(k).Text = "" : t(k).Kind = TK.Space : Next
            ElseIf x.Kind = TK.Var AndAlso x.Text.ToUpperInvariant() = "@@IDENTITY" Then
                ' As with SCOPE_IDENTITY, 0 takes the place of the NULL that @@IDENTITY gives
                ' before any insert.
                x.Text = "last_insert_rowid()" : x.Kind = TK.Word
            ElseIf x.IsW("IN") AndAlso nextIsParen Then
                Dim k = NextSig(t, nx + 1)
                If k >= 0 AndAlso t(k).IsOp(")") Then Throw New SqlError("Incorrect syntax near ')'.", 102)
            End If
        Next
        ' x / y → x / dz(y): dz raises SQL Server's divide-by-zero error where SQLite gives NULL
        For i = 0 To t.Count - 1
            If Not t(i).IsOp("/") Then Continue For
            Dim j = NextSig(t, i + 1)
            If j < 0 Then Continue For
            Dim e = j
            If t(e).IsOp("-", "+") Then e = NextSig(t, e + 1)
            If e < 0 Then Continue For
            Dim nx = NextSig(t, e + 1)
            If t(e).IsOp("(") Then
                e = CloseParen(t, e)
            ElseIf t(e).Kind = TK.Word AndAlso nx >= 0 AndAlso t(nx).IsOp("(") Then
                e = CloseParen(t, nx)
            Else
                While e + 2 < t.Count AndAlso t(e + 1).IsOp(".") AndAlso (t(e + 2).Kind = TK.Ident OrElse t(e + 2).Kind = TK.Word)
                    e += 2
                End While
            End If
            t(j).Text = "dz(" & t(j).Text
            t(e).Text &= ")"
        Next
        ' TOP n → LIMIT n at the end of that SELECT
        For i = t.Count - 1 To 0 Step -1
            If Not t(i).IsW("TOP") Then Continue For
            Dim s = PrevSig(t, i - 1)
            If s >= 0 AndAlso t(s).IsW("DISTINCT", "ALL") Then s = PrevSig(t, s - 1)
            If s < 0 OrElse Not t(s).IsW("SELECT") Then Continue For
            Dim a = NextSig(t, i + 1), b = a, n As String
            If t(a).IsOp("(") Then b = CloseParen(t, a) : n = Join(t.GetRange(a, b - a + 1)) Else n = t(a).Text
            Dim pct = NextSig(t, b + 1)
            If pct >= 0 AndAlso t(pct).IsW("PERCENT") Then Throw New SqlError("TOP PERCENT is not supported.")
            For k = i To b : t(k).Text = "" : t(k).Kind = TK.Space : Next
            ' end of this SELECT: the ')' that closes the enclosing parenthesis, or the end
            Dim d = 0, e = t.Count
            For k = b + 1 To t.Count - 1
                If t(k).IsOp("(") Then d += 1
                If t(k).IsOp(")") Then d -= 1 : If d < 0 Then e = k : Exit For
            Next
            t.Insert(e, New Tok(TK.Word, " LIMIT " & n & " "))
        Next
        ' CONVERT(type, expr[, style]), innermost first
        For i = t.Count - 1 To 0 Step -1
            If Not t(i).IsW("CONVERT") Then Continue For
            Dim p = NextSig(t, i + 1)
            If p < 0 OrElse Not t(p).IsOp("(") Then Continue For
            Dim cp = CloseParen(t, p)
            Dim args = SplitCommas(t, p + 1, cp)
            If args.Count < 2 Then Continue For
            Dim typ = Join(t.GetRange(args(0)(0), args(0)(1) - args(0)(0))).Replace("[", "").Replace("]", "").Replace("""", "")
            Dim expr = "(" & Join(t.GetRange(args(1)(0), args(1)(1) - args(1)(0))) & ")"
            Dim style = If(args.Count > 2, Join(t.GetRange(args(2)(0), args(2)(1) - args(2)(0))), "")
            Dim rep As String
            Dim len = Regex.Match(typ, "\(\s*(\d+)\s*\)")
            Select Case TypeCat(typ)
                Case "text"
                    Dim fmt As String = Nothing
                    Select Case style
                        Case "108", "8" : fmt = "%H:%M:%S"
                        Case "105" : fmt = "%d-%m-%Y"
                        Case "103" : fmt = "%d/%m/%Y"
                        Case "101" : fmt = "%m/%d/%Y"
                        Case "112" : fmt = "%Y%m%d"
                        Case "23" : fmt = "%Y-%m-%d"
                        ' Style 121 comes out without the .mmm milliseconds SQL Server appends,
                        ' and a style not listed is ignored in favour of a plain CAST.
                        Case "120", "121" : fmt = "%Y-%m-%d %H:%M:%S"
                    End Select
                    rep = If(fmt IsNot Nothing, "strftime('" & fmt & "'," & expr & ")", "CAST(" & expr & " AS TEXT)")
                    ' Only an explicit length truncates; SQL Server cuts CONVERT(varchar, x) with
                    ' no length to 30 characters.
                    If len.Success Then rep = "substr(" & rep & ",1," & len.Groups(1).Value & ")"
                ' A bit keeps the integer value, where SQL Server turns any nonzero number into 1.
                Case "int", "bigint", "bit" : rep = "CAST(" & expr & " AS INTEGER)"
                ' decimal, numeric and money become REAL with no rounding to the declared scale,
                ' unlike SQL Server.
                Case "float" : rep = "CAST(" & expr & " AS REAL)"
                ' A date keeps a 00:00:00 time part in its text, while SQL Server's date type has
                ' none.
                Case "datetime" : rep = "strftime('%Y-%m-%d " & If(typ.Trim().ToLowerInvariant() = "date", "00:00:00", "%H:%M:%S") & "'," & expr & ")"
                Case Else : rep = expr
            End Select
            t(i).Text = rep
            For k = p To cp : t(k).Text = "" : t(k).Kind = TK.Space : Next
        Next
    End Sub
End Module
