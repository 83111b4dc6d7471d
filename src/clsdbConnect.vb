Imports System.Data.SqlClient

' Data access of one database. clsdbConnect("") works on the current company database
' ("TPP" & GCompanyCode) through the shared connection mdlMain.cn, opened once, and joins
' mdlMain.Trans while a transaction is open on it; any other name opens its own database.
' One command at a time uses the shared connection: under Mono a form's background worker can
' run its AccessControl on the worker thread (InvokeRequired is False before the form's handle
' exists), and a second command on the connection would fail with "There is already an open
' DataReader".
Public Class clsdbConnect
    Dim DBName As String
    Private Shared ReadOnly SharedLock As New Object

    Public Sub New(ByVal DatabaseName As String)
        DBName = DatabaseName
    End Sub

    Public Shared Function ConnectionString(ByVal Database As String) As String
        Return "Data Source=" & DataSource & ";Initial Catalog=" & Database & ";User ID=" & My.Settings.SqlLogin & ";Password=" & My.Settings.SqlPassword & ";Connect Timeout=10"
    End Function

    ' The shared connection when this object works on the current company, else a new one.
    Private Function Connection() As SqlConnection
        If DBName <> "" Then
            Dim con As New SqlConnection(ConnectionString(DBName))
            con.Open()
            Return con
        End If
        ' Held until Release.
        Threading.Monitor.Enter(SharedLock)
        Try
            If cn IsNot Nothing AndAlso (cn.State <> ConnectionState.Open Or cn.Database <> "TPP" & GCompanyCode) Then
                cn.Dispose()
                cn = Nothing
            End If
            If cn Is Nothing Then
                cn = New SqlConnection(ConnectionString("TPP" & GCompanyCode))
                cn.Open()
            End If
        Catch
            Threading.Monitor.Exit(SharedLock)
            Throw
        End Try
        Return cn
    End Function

    Private Function Command(ByVal con As SqlConnection, ByVal Query As String) As SqlCommand
        Dim cmd As New SqlCommand(Query, con)
        cmd.CommandTimeout = 300
        If DBName = "" AndAlso Trans IsNot Nothing AndAlso Trans.Connection Is con Then cmd.Transaction = Trans
        Return cmd
    End Function

    Private Sub Release(ByVal con As SqlConnection)
        If DBName <> "" Then con.Dispose() Else Threading.Monitor.Exit(SharedLock)
    End Sub

    ' First value of the first row, Nothing when there is no row.
    Private Function Scalar(ByVal Query As String, ByVal ParamArray Params() As SqlParameter) As Object
        Dim con As SqlConnection = Connection()
        Try
            Dim cmd As SqlCommand = Command(con, Query)
            cmd.Parameters.AddRange(Params)
            Return cmd.ExecuteScalar()
        Finally
            Release(con)
        End Try
    End Function

    Public Function GetDataTable(ByVal Query As String, ByVal Msg As Boolean, ByVal ParamArray Params() As SqlParameter) As DataTable
        Dim dt As New DataTable
        Dim con As SqlConnection = Connection()
        Try
            Dim da As New SqlDataAdapter(Command(con, Query))
            da.SelectCommand.Parameters.AddRange(Params)
            da.Fill(dt)
        Catch ex As Exception
            If Msg = False Then Throw
            MsgBox(ex.Message)
        Finally
            Release(con)
        End Try
        Return dt
    End Function

    Public Function ExcuteSelectQuery(ByVal Query As String, ByVal Msg As Boolean) As DataSet
        Dim ds As New DataSet
        Dim con As SqlConnection = Connection()
        Try
            Dim da As New SqlDataAdapter(Command(con, Query))
            da.Fill(ds)
        Catch ex As Exception
            If Msg = False Then Throw
            MsgBox(ex.Message)
        Finally
            Release(con)
        End Try
        Return ds
    End Function

    ' Rows affected.
    Public Function ExecuteQuery(ByVal Query As String, ByVal ParamArray Params() As SqlParameter) As Integer
        Dim con As SqlConnection = Connection()
        Try
            Dim cmd As SqlCommand = Command(con, Query)
            cmd.Parameters.AddRange(Params)
            Return cmd.ExecuteNonQuery()
        Finally
            Release(con)
        End Try
    End Function

    ' Rows affected (-1 for DDL); 0 when the statement fails, shown only when Msg is True.
    Public Function Execute(ByVal Query As String, ByVal Msg As Boolean) As Integer
        Try
            Return ExecuteQuery(Query)
        Catch ex As Exception
            If Msg = True Then MsgBox(ex.Message)
            Return 0
        End Try
    End Function

    ' Runs a whole voucher (statements joined by vbCrLf) in one transaction.
    Public Function SQLBulkQuery(ByVal Script As String) As Boolean
        Dim con As SqlConnection = Connection()
        Dim tr As SqlTransaction = Nothing
        Try
            tr = con.BeginTransaction()
            Dim cmd As SqlCommand = Command(con, Script)
            cmd.Transaction = tr
            cmd.ExecuteNonQuery()
            tr.Commit()
            Return True
        Catch ex As Exception
            Try
                tr.Rollback()
            Catch
            End Try
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Return False
        Finally
            Release(con)
        End Try
    End Function

    ' Next free id: MAX + 1, 1 for an empty table, 0 on failure.
    Public Function GetMaxID(ByVal Column As String, ByVal Table As String) As Integer
        Try
            Return Val(Scalar("SELECT MAX(" & Column & ") FROM " & Table) & "") + 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ' Next voucher number of a voucher type.
    Public Function GetVchID(ByVal Column As String, ByVal Table As String, ByVal VchType As String) As Integer
        Try
            Return Val(Scalar("SELECT MAX(" & Column & ") FROM " & Table & " WHERE [VchType]=@VchType", New SqlParameter("@VchType", VchType)) & "") + 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ' Next number among the batches of one BatchType.
    Public Function GetBatchID(ByVal Column As String, ByVal Table As String, ByVal BatchType As String) As Integer
        Try
            Return Val(Scalar("SELECT MAX(" & Column & ") FROM " & Table & " WHERE [BatchType]=@BatchType", New SqlParameter("@BatchType", BatchType)) & "") + 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function getItemID(ByVal ItemCode As String) As Integer
        Return Val(Scalar("SELECT [ItemID] FROM [tblItemMaster] WHERE [ItemCode]=@ItemCode", New SqlParameter("@ItemCode", ItemCode)) & "")
    End Function

    Public Function GetID(ByVal Query As String) As Integer
        Return Val(Scalar(Query) & "")
    End Function

    Public Function GetValue(ByVal Query As String) As String
        Return Scalar(Query) & ""
    End Function

    Public Function GetAmount(ByVal Query As String) As Double
        Return Val(Scalar(Query) & "")
    End Function

    Public Function GetCount(ByVal Query As String) As Integer
        Return Val(Scalar(Query) & "")
    End Function

    Public Function QOH(ByVal Query As String) As Double
        Return Val(Scalar(Query) & "")
    End Function

    Public Function isExist(ByVal Query As String) As Boolean
        Return GetDataTable(Query, False).Rows.Count > 0
    End Function

    Public Function isDuplicate(ByVal Query As String) As Boolean
        Return Val(Scalar(Query) & "") > 0
    End Function

    ' The permission bit a SELECT of tblUserPermissions returns; False without a row.
    Public Function Action(ByVal Query As String) As Boolean
        Dim v As Object = Scalar(Query)
        Return v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso CBool(v)
    End Function

    Public Function GetPrintTemplate(ByVal Query As String) As Object
        Dim v As Object = Scalar(Query)
        If IsDBNull(v) Then Return Nothing
        Return v
    End Function

    ' Audit row of a voucher action, read by the log window.
    Public Sub Log(ByVal LogAction As String, ByVal Description As String)
        Try
            Dim con As SqlConnection = Connection()
            Try
                Dim cmd As SqlCommand = Command(con, "INSERT INTO [tblLog]([LogDate],[UserName],[Action],[Description],[SystemName]) VALUES(@LogDate,@UserName,@Action,@Description,@SystemName)")
                cmd.Parameters.AddWithValue("@LogDate", Now)
                cmd.Parameters.AddWithValue("@UserName", UserName & "")
                cmd.Parameters.AddWithValue("@Action", LogAction)
                cmd.Parameters.AddWithValue("@Description", Description & "")
                cmd.Parameters.AddWithValue("@SystemName", GetSystemName())
                cmd.ExecuteNonQuery()
            Finally
                Release(con)
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub CloseConnection()
        If DBName = "" AndAlso cn IsNot Nothing Then
            cn.Close()
            cn = Nothing
        End If
    End Sub
End Class
