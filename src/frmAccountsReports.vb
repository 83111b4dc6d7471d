Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

''' <summary>
''' A ledger's statement for the chosen days: the balance brought forward, then every tblAccounts
''' row of the ledger (its DrLID rows) with the ledger on the other side as particulars and the
''' running balance after it, shown with Dr or Cr.
''' </summary>
Public Class frmAccountsReports
    Dim obj As New clsdbConnect("")

    Private Sub frmAccountsReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only active ledgers are offered for the statement.
        FillItemData(cboLedger, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [Active]='True' ORDER BY [LedgerName]", True)
        dtpFrom.Value = FyStartDate
        dtpTo.Value = LoginDate
        SetWindow()
    End Sub

    Sub SetWindow()
        ' The seven captions go to columns 1 to 7, with column 0 unused; every column is locked so
        ' the statement cannot be edited.
        Dim Captions() As String = {"Date", "Voucher", "No", "Particulars", "Debit", "Credit", "Balance"}
        grd.Rows = 1
        grd.Cols = Captions.Length + 1
        For i As Integer = 0 To Captions.Length - 1
            grd.Cell(0, i + 1).Text = Captions(i)
            grd.Column(i + 1).Locked = True
        Next
        grd.Column(1).Width = 80
        grd.Column(2).Width = 100
        grd.Column(3).Width = 50
        grd.Column(4).Width = 200
        For i As Integer = 5 To 7
            grd.Column(i).Width = 100
            grd.Column(i).Alignment = FlexCell.AlignmentEnum.RightCenter
        Next
        ' Leaves the caption row plus one empty row until a statement is shown.
        grd.Rows = 2
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ShowStatement()
    End Sub

    Sub ShowStatement()
        Try
            ' Without a chosen ledger there is nothing to run the statement for, so the user is
            ' asked to pick one.
            If cboLedger.SelectedIndex < 0 Then
                MsgBox("Please Select Ledger", MsgBoxStyle.Information)
                Exit Sub
            End If
            Dim LedgerID As Integer = CInt(CType(cboLedger.SelectedItem, ValueDescriptionPair).Value)
            Dim FromDate As Date = dtpFrom.Value.Date
            ' Exclusive upper bound one day past the last chosen day, so times on the last day are
            ' included.
            Dim ToDate As Date = dtpTo.Value.Date.AddDays(1)
            ' Brought forward: every row of the ledger before the first day.
            Dim Balance As Double = Val(obj.GetDataTable("SELECT SUM(ISNULL([AmountD],0))-SUM(ISNULL([AmountC],0)) FROM [tblAccounts] WHERE [DrLID]=@LedgerID AND [TrDate]<@FromDate", False, _
                New SqlParameter("@LedgerID", LedgerID), New SqlParameter("@FromDate", FromDate)).Rows(0)(0).ToString)
            ' Sorting by date and then AccountID gives the running balance a fixed order,
            ' including rows saved at the same moment.
            Dim dt As DataTable = obj.GetDataTable("SELECT [tblAccounts].[TrDate],[tblAccounts].[TrType],[tblAccounts].[VchNo],[tblLedger].[LedgerName],[tblAccounts].[AmountD],[tblAccounts].[AmountC] " & _
                "FROM [tblAccounts] LEFT JOIN [tblLedger] ON [tblLedger].[LedgerID]=[tblAccounts].[CrLID] " & _
                "WHERE [tblAccounts].[DrLID]=@LedgerID AND [tblAccounts].[TrDate]>=@FromDate AND [tblAccounts].[TrDate]<@ToDate " & _
                "ORDER BY [tblAccounts].[TrDate],[tblAccounts].[AccountID]", False, New SqlParameter("@LedgerID", LedgerID), New SqlParameter("@FromDate", FromDate), New SqlParameter("@ToDate", ToDate))
            SetWindow()
            ' Caption row, the opening balance row, one row per entry from row 2 on, and a
            ' trailing blank row.
            grd.Rows = dt.Rows.Count + 3
            grd.Cell(1, 1).Text = FromDate.ToString("dd-MM-yyyy")
            grd.Cell(1, 4).Text = "Opening Balance"
            grd.Cell(1, 7).Text = BalanceText(Balance)
            Dim TotDr As Double = 0
            Dim TotCr As Double = 0
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim row As DataRow = dt.Rows(i)
                Dim r As Integer = i + 2
                Dim AmtD As Double = Val(row("AmountD").ToString)
                Dim AmtC As Double = Val(row("AmountC").ToString)
                grd.Cell(r, 1).Text = CDate(row("TrDate")).ToString("dd-MM-yyyy")
                grd.Cell(r, 2).Text = row("TrType").ToString
                grd.Cell(r, 3).Text = row("VchNo").ToString
                grd.Cell(r, 4).Text = row("LedgerName").ToString
                If AmtD <> 0 Then grd.Cell(r, 5).Text = AmtD.ToString(FixCFormat)
                If AmtC <> 0 Then grd.Cell(r, 6).Text = AmtC.ToString(FixCFormat)
                ' Debits raise and credits lower the running balance; e.g. 300 Dr followed by a
                ' 500 credit gives -200, shown as "200.00 Cr".
                Balance = Balance + AmtD - AmtC
                grd.Cell(r, 7).Text = BalanceText(Balance)
                TotDr = TotDr + AmtD
                TotCr = TotCr + AmtC
            Next
            ' The totals cover only the movement within the span, not the opening balance.
            lblDebit.Text = TotDr.ToString(FixCFormat)
            lblCredit.Text = TotCr.ToString(FixCFormat)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>A balance as its size with Dr (debit) or Cr (credit) after it, e.g. "300.00 Dr".</summary>
    Function BalanceText(ByVal Balance As Double) As String
        ' Rounding before the sign test makes a tiny negative such as -0.001 read "0.00 Dr"
        ' instead of "0.00 Cr".
        Balance = Math.Round(Balance, 2)
        If Balance < 0 Then Return (-Balance).ToString(FixCFormat) & " Cr"
        Return Balance.ToString(FixCFormat) & " Dr"
    End Function

    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        Try
            Dim SFD As New SaveFileDialog
            SFD.Filter = "Excel files (*.XLS)|*.xls"
            SFD.FileName = "Excel"
            If SFD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                grd.ExportToExcel(SFD.FileName, False, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmAccountsReports_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F5 reruns the statement for the ledger and dates currently chosen.
        If e.KeyCode = Keys.F5 Then ShowStatement()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmAccountsReports_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = CInt(((My.Forms.frmMain.Size.Width / 2) - (Me.Size.Width / 2)) - 7)
        Me.Top = CInt(((My.Forms.frmMain.Size.Height / 2) - (Me.Size.Height / 2)) - 50)
    End Sub
End Class
