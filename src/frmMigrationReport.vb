''' <summary>
''' A data check of the company database: the number of rows of each of its tables.
''' </summary>
Public Class frmMigrationReport
    Dim obj As New clsdbConnect("")
    ' The tables of the company database (src/Database/Company.sql and tblDoctor, which UpdateDB adds).
    Dim Tables() As String = {"tblCompanyMaster", "tblUserGroup", "tblUser", "tblUserPermissions", "tblSettings", "tblLog", "tblCostCenter", "tblVchType", _
        "tblAccountGroup", "tblLedger", "tblLedgerDetails", "tblAccounts", "tblAccountsVoucher", "tblAccountsVoucherDetails", "tblJournal", "tblJournalDetails", _
        "tblEmployeeMaster", "tblAgent", "tblArea", "tblCounter", "tblCategories", "tblMnf", "tblMnfDiscount", "tblUnit", "tblHSN", "tblHSNDetails", "tblDoctor", _
        "tblItemMaster", "tblBatch", "tblStockHistory", "tblPriceList", "tblPriceListDetail", "tblScheme", "tblSchemeItems", "tblItemOffer", "tblItemOfferDetails", _
        "tblLoyaltyCard", "tblPoints", "tblPrintScheme", "tblSales", "tblSalesDetails", "tblPurchase", "tblPurchaseDetails", "tblStockJournal", "tblStockJournalDetails"}

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Call CountShow()
    End Sub

    ''' <summary>
    ''' Setting Rows = 1 first drops the earlier data rows and keeps only the header. The grid then
    ''' grows to one row per table plus the header: 45 tables give 46 rows, with table i in row i +
    ''' 1. Column 0 stays unused, and both data columns are locked against editing.
    ''' </summary>
    Sub CountShow()
        Try
            grd.Rows = 1
            grd.Cols = 3
            grd.Cell(0, 1).Text = "Table"
            grd.Cell(0, 2).Text = "Rows"
            grd.Column(1).Width = 200
            grd.Column(2).Width = 100
            grd.Column(2).Alignment = FlexCell.AlignmentEnum.RightCenter
            grd.Column(1).Locked = True
            grd.Column(2).Locked = True
            grd.Rows = Tables.Length + 1
            For i As Integer = 0 To Tables.Length - 1
                grd.Cell(i + 1, 1).Text = Tables(i)
                ' Each count is its own COUNT(*) over the table named in the list. If a table is
                ' missing or its query fails, the loop stops there, the message appears, and the
                ' tables after it are not filled in this pass.
                grd.Cell(i + 1, 2).Text = obj.GetCount("SELECT COUNT(*) FROM [" & Tables(i) & "]").ToString
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmMigrationReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call CountShow()
    End Sub

    Private Sub frmMigrationReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F5 runs the same count again, just as Show does.
        If e.KeyCode = Keys.F5 Then Call CountShow()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmMigrationReport_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The window is centred on frmMain like the others, but 50 pixels up rather than 42. CInt
        ' rounds the Double positions.
        Me.Left = CInt(((My.Forms.frmMain.Size.Width / 2) - (Me.Size.Width / 2)) - 7)
        Me.Top = CInt(((My.Forms.frmMain.Size.Height / 2) - (Me.Size.Height / 2)) - 50)
    End Sub
End Class
