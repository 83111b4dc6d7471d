''' <summary>
''' Lets the user open or close active counters and view today's cash, credit and card sales totals.
''' On load, the counter and ledger combo boxes and the grid are filled from the counter and ledger
''' tables. A grid click copies a counter name into the counter combo box. The open and close
''' buttons take the counter id from that box's selected item and write status 1 or 2. The grid is
''' filled only on load, so status changes made here appear there only after the form is reopened.
''' Escape closes the form, and resizing re-centres it over frmMain.
''' </summary>
Public Class frmCounterManger
    Dim obj As New clsdbConnect("")

    Private Sub frmCounterManger_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillItemData(cboCounter, "SELECT [CounterId],[Counter] FROM [tblCounter] WHERE [Active]='True'", True)
        FillItemData(cboLedger, "SELECT [LedgerID],[LedgerName] FROM [tblLedger]", True)
        dtpCloseCounterDate.Value = Now
        dtpCloseCounterTime.Value = Now
        dtpOpenCounterDate.Value = Now
        dtpOpenCounterTime.Value = Now

        Dim dt As DataTable = obj.GetDataTable("SELECT [CounterId],[Counter],[Status] FROM [tblCounter] WHERE [Active]='True'", False)

        For Each dr As DataRow In dt.Rows
            dgv.Rows.Add()
            dgv.Rows(dgv.Rows.Count - 1).Cells("CounterId").Value = dr("CounterId").ToString
            dgv.Rows(dgv.Rows.Count - 1).Cells("Counter").Value = dr("Counter").ToString

            ' Status 1 shows as Open and 2 as Closed; any other value leaves the cell blank.
            If dr("Status").ToString = "1" Then
                dgv.Rows(dgv.Rows.Count - 1).Cells("Status").Value = "Open"
            End If
            If dr("Status").ToString = "2" Then
                dgv.Rows(dgv.Rows.Count - 1).Cells("Status").Value = "Closed"
            End If
        Next

    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        If cboCounter.SelectedItem Is Nothing Then Exit Sub
        ' The Value of the selected pair is appended directly to the query as the counter id.
        obj.ExecuteQuery("UPDATE [tblCounter] SET [Status] = 1  WHERE [CounterId]=" & DirectCast(cboCounter.SelectedItem, ValueDescriptionPair).Value)
        MsgBox("Counter Open")

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If cboCounter.SelectedItem Is Nothing Then Exit Sub
        obj.ExecuteQuery("UPDATE [tblCounter] SET [Status] = 2 WHERE [CounterId]=" & DirectCast(cboCounter.SelectedItem, ValueDescriptionPair).Value)
        MsgBox("Counter Closed")

    End Sub

    Private Sub frmCounterManger_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the form against frmMain's size, shifted by fixed offsets; for example, with
        ' main 1000 wide and this form 400 wide, Left = 500 - 200 - 7 = 293.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 50
    End Sub

    Private Sub frmCounterManger_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub dgv_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellClick
        ' A header click gives RowIndex -1, which has no data row to read.
        If e.RowIndex = -1 Then Exit Sub

        ' Setting Text makes the combo box select the item with the matching name, which the open
        ' and close buttons then read.
        cboCounter.Text = dgv.Rows(e.RowIndex).Cells("Counter").Value

    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' Val returns 0 for text with no leading number, so a blank sum shows as 0.00. The three
        ' queries differ only in the MOP value.
        txtSales.Text = "Cash Sales   : " & Val(obj.GetValue("SELECT SUM([BillAmt]) AS Balance FROM [tblSales] WHERE ([ParentVoucher]='Sales' or [ParentVoucher]='POS') AND [MOP]='Cash' AND [InvDate]='" & Now & "'")).ToString("0.00") & vbNewLine
        txtSales.Text &= "------------------------------" & vbNewLine
        txtSales.Text &= "Credit Sales : " & Val(obj.GetValue("SELECT SUM([BillAmt]) AS Balance FROM [tblSales] WHERE ([ParentVoucher]='Sales' or [ParentVoucher]='POS') AND [MOP]='Credit' AND [InvDate]='" & Now & "'")).ToString("0.00") & vbNewLine
        txtSales.Text &= "------------------------------" & vbNewLine
        txtSales.Text &= "Card Sales   : " & Val(obj.GetValue("SELECT SUM([BillAmt]) AS Balance FROM [tblSales] WHERE ([ParentVoucher]='Sales' or [ParentVoucher]='POS') AND [MOP]='Card' AND [InvDate]='" & Now & "'")).ToString("0.00") & vbNewLine
        txtSales.Text &= "------------------------------"
    End Sub

End Class
