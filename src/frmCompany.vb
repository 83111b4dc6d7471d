Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

''' <summary>
''' Settings > Company: the companies of TPPSETUP.tblCompany, and a new company made from the
''' template backup Resources\TPPTEMP.BAK as database TPP + code. The login lists it next time.
''' </summary>
Public Class frmCompany
    ''' <summary>
    ''' Column indexes of grd, used for the header row and every data row. Load sets Cols to 4 to
    ''' match them.
    ''' </summary>
    Public Const SNo As Integer = 0
    Public Const CCo As Integer = 1
    Public Const CNa As Integer = 2
    Public Const Act As Integer = 3
    ' frmEOY keeps the company data files in this folder.
    Const SQLData As String = "C:\TSDATA\SQLData\"

    ''' <summary>
    ''' The grid is laid out before LoadCompanies fills it. The columns are locked so the list
    ''' cannot be edited in place.
    ''' </summary>
    Private Sub frmCompany_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With grd
            .Cols = 4
            .Cell(0, SNo).Text = "SlNo"
            .Cell(0, CCo).Text = "Company Code"
            .Cell(0, CNa).Text = "Company Name"
            .Cell(0, Act).Text = "Active"
            .Column(CCo).Width = 110
            .Column(CNa).Width = 230
            .Column(Act).Width = 60
            .Column(CCo).Locked = True
            .Column(CNa).Locked = True
            .Column(Act).Locked = True
        End With
        ' NewEntry sets the form defaults before the company list is loaded.
        NewEntry()
        LoadCompanies()
    End Sub

    Public Sub LoadCompanies()
        Try
            ' Companies are read from the TPPSETUP database, not the current company's, in
            ' CompanyID order.
            Dim dt As DataTable = New clsdbConnect("TPPSETUP").GetDataTable("SELECT [CompanyCode],[CompanyName],[Active] FROM [tblCompany] ORDER BY [CompanyID]", False)
            ' Setting Rows to 1 first drops the old data rows and keeps the header. With three
            ' companies the grid then has four rows, with data in rows 1 to 3.
            grd.Rows = 1
            grd.Rows = dt.Rows.Count + 1
            For i As Integer = 0 To dt.Rows.Count - 1
                grd.Cell(i + 1, SNo).Text = i + 1
                grd.Cell(i + 1, CCo).Text = dt.Rows(i)("CompanyCode").ToString
                grd.Cell(i + 1, CNa).Text = dt.Rows(i)("CompanyName").ToString
                ' A null or False Active shows No; any other value shows Yes.
                grd.Cell(i + 1, Act).Text = IIf(dt.Rows(i)("Active") Is DBNull.Value OrElse dt.Rows(i)("Active") = False, "No", "Yes")
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub NewEntry()
        txtCompanyCode.Text = ""
        txtCompanyName.Text = ""
        ' Appending an empty string turns a Nothing GCompanyState into an empty one, so the
        ' default state is used in both cases.
        cboState.Text = IIf(GCompanyState & "" = "", "Kerala - 32", GCompanyState)
        ' The financial year that holds today: 01-Apr to 31-Mar.
        Dim y As Integer = IIf(Today.Month < 4, Today.Year - 1, Today.Year)
        ' A date from January to March gives last year's 1 April to this year's 31 March. From
        ' April on, it gives this year's 1 April to next year's 31 March.
        dtpFyStartDate.Value = New Date(y, 4, 1)
        dtpFyEndDate.Value = New Date(y + 1, 3, 31)
        txtCompanyCode.Focus()
    End Sub

    ''' <summary>
    ''' The steps run in order: field checks, a free code in TPPSETUP.tblCompany, the restore,
    ''' UpdateDB on the new database, its tblCompanyMaster row, and last the tblCompany row that
    ''' makes the company appear in the list.
    ''' </summary>
    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click
        Try
            Dim Code As String = txtCompanyCode.Text.Trim
            Dim CName As String = txtCompanyName.Text.Trim
            If Code = "" Then
                MsgBox("Please Enter Company Code", MsgBoxStyle.Information)
                txtCompanyCode.Focus()
                Exit Sub
            End If
            If CName = "" Then
                MsgBox("Please Enter Company Name", MsgBoxStyle.Information)
                txtCompanyName.Focus()
                Exit Sub
            End If
            If cboState.Text.Trim = "" Then
                MsgBox("Please Select State", MsgBoxStyle.Information)
                cboState.Focus()
                Exit Sub
            End If
            ' The end date must fall after the start date; an equal date is refused too.
            If dtpFyEndDate.Value.Date <= dtpFyStartDate.Value.Date Then
                MsgBox("Please Enter a valid Financial Year", MsgBoxStyle.Information)
                dtpFyEndDate.Focus()
                Exit Sub
            End If
            Dim oconnect As New clsdbConnect("TPPSETUP")
            ' The code is checked against tblCompany only. The database name is then derived from
            ' it, so code 01 gives TPP01.
            If oconnect.GetDataTable("SELECT [CompanyCode] FROM [tblCompany] WHERE [CompanyCode]=@Code", False, New SqlParameter("@Code", Code)).Rows.Count > 0 Then
                MsgBox("Company Code already used try another one", MsgBoxStyle.Information)
                txtCompanyCode.Focus()
                Exit Sub
            End If
            ' Every exit after this point sets the cursor back to the arrow.
            Cursor = Cursors.WaitCursor
            Dim DestDB As String = "TPP" & Code
            ' A restore failure gets its own message and stops before anything is written.
            Try
                CreateNewDB(DestDB)
            Catch ex As Exception
                Cursor = Cursors.Arrow
                MsgBox("Database creation Problem" & vbCrLf & ex.Message, MsgBoxStyle.Information)
                Exit Sub
            End Try
            ' UpdateDB runs on the new database before any row is written to it.
            UpdateDB(False, DestDB)
            ' The new company's one row (the template holds none).
            Dim obj As New clsdbConnect(DestDB)
            obj.ExecuteQuery("INSERT INTO [tblCompanyMaster]([CompanyCode],[CompanyName],[Address],[State],[GSTIN],[FyStartDate],[FyEndDate],[EOFCompany],[EOFCompanyCode]) VALUES(@Code,@Name,'',@State,'',@FyStartDate,@FyEndDate,'False','')", _
                             New SqlParameter("@Code", Code), New SqlParameter("@Name", CName), New SqlParameter("@State", cboState.Text), _
                             New SqlParameter("@FyStartDate", dtpFyStartDate.Value.Date), New SqlParameter("@FyEndDate", dtpFyEndDate.Value.Date))
            ' The registry row comes last, with Lock False, Active True and the global ClientID.
            ' If an earlier step fails, no row is written here, so the same code passes the
            ' uniqueness check again.
            oconnect.ExecuteQuery("INSERT INTO [tblCompany]([CompanyCode],[CompanyName],[Lock],[Active],[ClientID]) VALUES(@Code,@Name,'False','True',@ClientID)", _
                                  New SqlParameter("@Code", Code), New SqlParameter("@Name", CName), New SqlParameter("@ClientID", ClientID))
            Cursor = Cursors.Arrow
            MsgBox("Company Created", MsgBoxStyle.OkOnly)
            ' The grid is reloaded to show the new company, and the fields are reset for another.
            LoadCompanies()
            NewEntry()
        Catch ex As Exception
            Cursor = Cursors.Arrow
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' One RESTORE on master: the template backup becomes DestDB, its files beside frmEOY's,
    ''' named after the database. REPLACE overwrites a database or file left by an earlier try.
    ''' </summary>
    Private Sub CreateNewDB(ByVal DestDB As String)
        Dim oServerConnect As New clsServerConnect
        ' A database name cannot be passed as a parameter, so it is bracketed with each ] doubled:
        ' code A]B gives [TPPA]]B]. The file paths go as parameters. The logical names TPPTEMP and
        ' TPPTEMP_log must be the ones inside the backup.
        oServerConnect.ExecuteQuery("RESTORE DATABASE [" & DestDB.Replace("]", "]]") & "] FROM DISK = @bak WITH MOVE 'TPPTEMP' TO @mdf, MOVE 'TPPTEMP_log' TO @ldf, REPLACE", _
                                    New SqlParameter("@bak", Application.StartupPath & "\Resources\TPPTEMP.BAK"), _
                                    New SqlParameter("@mdf", SQLData & DestDB & ".mdf"), _
                                    New SqlParameter("@ldf", SQLData & DestDB & "_log.ldf"))
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmCompany_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 runs Create and Escape closes.
        If e.KeyCode = Keys.F2 Then btnCreate_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmCompany_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub txtCompanyCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCompanyCode.KeyDown, txtCompanyName.KeyDown, cboState.KeyDown, dtpFyStartDate.KeyDown, dtpFyEndDate.KeyDown
        SetFocus(e)
    End Sub
End Class
