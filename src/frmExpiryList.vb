''' <summary>
''' Lists batches of expiry-tracked items whose expiry date falls in a picked range, with each
''' batch's stock on hand, in a grid that can be exported or turned into a purchase return. On load
''' a background worker hands control back to the UI thread to fill the supplier list, LogShow fills
''' the grid, and the active purchase-return voucher types fill cboVchType. btnReturn_Click opens a
''' stock journal and feeds it each grid row, reading cells by the column positions that LogShow's
''' query fixes.
''' </summary>
Public Class frmExpiryList
    ''' <summary>
    ''' Shared by LogShow and the Load handler for all their queries.
    ''' </summary>
    Dim obj As New clsdbConnect("")

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Call LogShow()
    End Sub

    Sub LogShow()
        Dim fDate As Date
        Dim tDate As Date
        fDate = dtpFrom.Value.Date
        tDate = dtpTo.Value.Date
        ' The end date is pushed to 23:59:59 so expiries carrying a time on the last day still
        ' match, e.g. a To date of 10 Mar gives an upper bound of 10 Mar 23:59:59.
        tDate = tDate.AddHours(23)
        tDate = tDate.AddMinutes(59)
        tDate = tDate.AddSeconds(59)
        ' The start moves back a day, so a From date of 10 Mar gives a lower bound of 9 Mar
        ' 00:00:00.
        fDate = fDate.AddDays(-1)
        Dim sSQl As String
        ' Dates go into the query as ISO 8601 text, which the server reads alike under any date
        ' format. The column order here fixes the grid columns read by btnReturn_Click: 1 ItemID,
        ' 3 Batch Code, 5 SOH.
        sSQl = "SELECT [tblItemMaster].[ItemID],[tblItemMaster].[ItemName] AS [Item Name],[tblStockHistory].[BatchCode] AS [Batch Code],[tblStockHistory].[ExpDate] AS [Exp.Date],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]+[tblStockHistory].[FreeQtyIN]-[tblStockHistory].[FreeQtyOut]) AS SOH,[tblItemMaster].[Mnf] AS [Mnf],[tblLedger].[LedgerName] AS [Supplier],[tblBatch].[VchNo],[tblBatch].[VchDate]" & _
                "FROM [tblItemMaster],[tblStockHistory],[tblBatch],[tblLedger] " & _
                "WHERE [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] AND [tblItemMaster].[ItemID]=[tblBatch].[ItemID] AND [tblBatch].[BatchCode]=[tblStockHistory].[BatchCode] AND [tblLedger].[LedgerID]=[tblBatch].[LID] AND [tblItemMaster].[Expiry]='True' AND [tblStockHistory].[ExpDate]<>'' AND [tblStockHistory].[ExpDate] IS NOT NULL AND [tblStockHistory].[ExpDate] >= '" & fDate.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "' AND [tblStockHistory].[ExpDate] <= '" & tDate.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "' " & _
                "GROUP BY [tblItemMaster].[ItemID],[tblItemMaster].[ItemName],[tblStockHistory].[BatchCode],[tblStockHistory].[ExpDate],[tblItemMaster].[MNF],[tblLedger].[LedgerName],[tblBatch].[VchNo],[tblBatch].[VchDate] " & _
                "ORDER BY [tblItemMaster].[ItemName]"
        Dim ds As DataSet = obj.ExcuteSelectQuery(sSQl, False)
        ' Resetting to 2 then adding one per result column puts result column i in grid column
        ' i+1; nine columns leave Cols at 11.
        grd.Cols = 2
        Dim i, x As Integer
        For i = 0 To ds.Tables(0).Columns.Count - 1
            grd.Cell(0, i + 1).Text = ds.Tables(0).Columns(i).Caption
            grd.Column(i + 1).Locked = True
            grd.Cols = grd.Cols + 1
        Next
        ' Row 0 is the header and each result row adds one more, so one blank row always trails
        ' the data; three results give Rows = 5 with data in rows 1 to 3.
        grd.Rows = 2

        ' ItemID is hidden but still read by btnReturn_Click.
        grd.Column(1).Visible = False
        grd.Column(2).Width = 200
        grd.Column(3).Width = 120
        grd.Column(5).Alignment = FlexCell.AlignmentEnum.RightCenter
        grd.Column(7).Width = 200

        x = 0
        For i = 0 To ds.Tables(0).Rows.Count - 1
            For j As Integer = 0 To ds.Tables(0).Columns.Count - 1
                ' Only columns named exactly Date or Time get date formatting; every other value,
                ' Exp.Date and VchDate included, uses its default ToString.
                If ds.Tables(0).Columns(j).ColumnName = "Date" Then
                    grd.Cell(i + 1, j + 1).Text = Convert.ToDateTime(ds.Tables(0).Rows(i)(j)).ToString("dd-MMM-yyyy")
                ElseIf ds.Tables(0).Columns(j).ColumnName = "Time" Then
                    grd.Cell(i + 1, j + 1).Text = Convert.ToDateTime(ds.Tables(0).Rows(i)(j)).ToString("hh:mm tt")
                Else
                    grd.Cell(i + 1, j + 1).Text = ds.Tables(0).Rows(i)(j).ToString
                End If
            Next
            grd.Rows = grd.Rows + 1
            ' Yields to the message loop about every dozen rows so the form stays responsive while
            ' a long list fills.
            If x > 10 Then
                x = 0
                Application.DoEvents()
            End If
            x = x + 1
        Next
    End Sub

    Private Sub frmLogWindow_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the form within frmMain's size on every resize, shifted 7 pixels left and 50 up.
        Me.Left = CInt(((My.Forms.frmMain.Size.Width / 2) - (Me.Size.Width / 2)) - 7)
        Me.Top = CInt(((My.Forms.frmMain.Size.Height / 2) - (Me.Size.Height / 2)) - 50)
    End Sub

    Private Sub frmLogWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then
            Call LogShow()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmLogWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The worker's Invoke runs AccessControl on the UI thread, so the supplier list fills
        ' alongside the first LogShow.
        bw.RunWorkerAsync()
        Call LogShow()

        Dim sSQl As String = "SELECT [VchTypeId],[VchType],[ParentVoucher] FROM [tblVchType] WHERE [Active]='True' AND [ParentVoucher]='PurchaseReturn'"
        Dim dtbl As DataTable = obj.GetDataTable(sSQl, False)
        For Each drow As DataRow In dtbl.Rows
            cboVchType.Items.Add(New VTListItem(CInt(drow("VchTypeId")), drow("VchType").ToString, drow("ParentVoucher").ToString))
        Next
        ' If no active purchase-return voucher type exists, setting index 0 on the empty list
        ' throws.
        cboVchType.SelectedIndex = 0
    End Sub


    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        Try
            Dim SFD As New SaveFileDialog
            SFD.Filter = "Excel files (*.XLS)|*.xls"
            SFD.FileName = "Excel"
            If SFD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim StrFileName As String = SFD.FileName
                grd.ExportToExcel(StrFileName, False, False)
            End If
        Catch ex As Exception
            ' Export errors are only shown to the user, never rethrown.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub bw_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        Call AccessControl()
    End Sub

    Private Sub AccessControl()
        If Me.InvokeRequired Then
            ' Invoke blocks the worker until the UI thread has bound the combo.
            Me.Invoke(New MethodInvoker(AddressOf AccessControl))
        Else
            'Supplier
            lstSUPP.Insert(0, New KeyValuePair(Of String, String)("0", "<ALL>"))
            ' Binding a new list copies the entries, so removing <ALL> from lstSUPP afterwards
            ' leaves it in the combo and lstSUPP as it was.
            cboSupplier.DataSource = New BindingSource(New List(Of KeyValuePair(Of String, String))(lstSUPP), Nothing)
            cboSupplier.DisplayMember = "Value"
            cboSupplier.ValueMember = "Key"
            lstSUPP.RemoveAt(0)
        End If
    End Sub

    Private Sub btnReturn_Click(sender As Object, e As EventArgs) Handles btnReturn.Click
        Dim frm As New frmStockJournal
        ' The journal opens under the chosen voucher type and that type's parent voucher.
        frm.LoadWindow(cboVchType.Text, CType(cboVchType.SelectedItem, VTListItem).ParentVoucher, False, 0)
        frm.MdiParent = My.Forms.frmMain
        frm.Show()
        frm.Activate()

        ' Stopping at Rows - 2 skips the trailing blank row.
        For i As Integer = 1 To grd.Rows - 2
            ' Sends supplier key (0 for <ALL>), supplier name, ItemID, batch code and SOH; Val
            ' turns non-numeric cell text into 0.
            frm.ImpExpList(CInt(CType(cboSupplier.SelectedItem, KeyValuePair(Of String, String)).Key), cboSupplier.Text, CInt(Val(grd.Cell(i, 1).Text)), grd.Cell(i, 3).Text, Val(grd.Cell(i, 5).Text))
        Next
    End Sub
End Class
