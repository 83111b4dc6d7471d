' Fills the active purchase grid row from a batch-code lookup, loads a selected purchase order or
' receipt note, fills the salesman combo and spreads an invoice-level discount across grid rows. A
' background worker reads salesman employees into dtSalesMan and adds installed printers to
' cboPrinter. SalesManLoad builds the combo from that table; the drop-down event and a timer call
' it again until flgSalesManLoad is set. The two discount boxes recompute each other, then write
' the percentage into column 21 of each data row and call Calculation for that row.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the batch by code and copies item, rate, tax and batch fields into fixed columns of
    ''' the grid's active row, then shows the stock on hand for that batch.
    ''' </summary>
    Public Sub BatchSearchLoad(ByVal BatchCode As String)
        Dim ItemType As String = "STOCK ITEM"
        ' Service vouchers match only SERVICE items; every other voucher type matches STOCK ITEM.
        If VchType = "Service" Then ItemType = "SERVICE"
        Dim ds As New DataSet
        Dim iid As String = ""
        Dim ItemId As Integer
        Dim query As String
        ' Single quotes are doubled so the code can sit inside the quoted literals of this query
        ' and of the stock query below.
        Dim SafeBatchCode As String = Replace(BatchCode, "'", "''")

        query = "SELECT [tblBatch].[BatchId],[tblBatch].[BatchType],[tblBatch].[BatchCode],[tblItemMaster].[ItemID],[tblItemMaster].[Unit],[tblItemMaster].[ItemType],[tblItemMaster].[CRatio],[tblItemMaster].[Mnf],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName],[tblItemMaster].[HSNCode],[tblBatch].[PRate],[tblBatch].[SRate],[tblBatch].[MRP],[tblBatch].[CRate],[tblBatch].[ExpDate],[tblItemMaster].[PIncl]  ,[tblItemMaster].[IGST],[tblItemMaster].[CGST],[tblItemMaster].[SGST],[tblItemMaster].[Cess],[tblItemMaster].[Expiry]  FROM [tblBatch],[tblItemMaster] WHERE [tblBatch].[ItemID]=[tblItemMaster].[ItemID] AND [tblItemMaster].[ItemType]='" & ItemType & "' AND [tblBatch].[BatchCode]='" & SafeBatchCode & "'"
        ds = obj.ExcuteSelectQuery(query, False)
        ' Every matching row writes to the same active grid row, so if several rows match, the
        ' last one's values remain.
        For Each dr As DataRow In ds.Tables(0).Rows
            ItemId = dr.Item("ItemID").ToString
            grd.Cell(grd.ActiveCell.Row, 1).Text = ItemId
            If AdvancedSearch Then
                grd.Cell(grd.ActiveCell.Row, 2).Text = dr.Item("ItemCode").ToString
            End If
            grd.Cell(grd.ActiveCell.Row, 3).Text = dr.Item("ItemName").ToString
            grd.Cell(grd.ActiveCell.Row, 16).Text = dr.Item("MRP").ToString
            grd.Cell(grd.ActiveCell.Row, 11).Text = dr.Item("PRate").ToString
            grd.Cell(grd.ActiveCell.Row, 12).Text = dr.Item("CRate").ToString
            grd.Cell(grd.ActiveCell.Row, 14).Text = dr.Item("SRate").ToString
            grd.Cell(grd.ActiveCell.Row, 36).Text = dr.Item("PIncl").ToString
            grd.Cell(grd.ActiveCell.Row, 39).Text = dr.Item("HSNCode").ToString
            grd.Cell(grd.ActiveCell.Row, 40).Text = dr.Item("Expiry").ToString
            grd.Cell(grd.ActiveCell.Row, 41).Text = dr.Item("IGST").ToString
            grd.Cell(grd.ActiveCell.Row, 43).Text = dr.Item("ItemType").ToString
            grd.Cell(grd.ActiveCell.Row, 9).Text = dr.Item("Unit").ToString
            grd.Cell(grd.ActiveCell.Row, 44).Text = dr.Item("Mnf").ToString

            ' The tax columns are zeroed first, so any tax type other than GST leaves them at 0.
            grd.Cell(grd.ActiveCell.Row, 30).Text = 0
            grd.Cell(grd.ActiveCell.Row, 26).Text = 0
            grd.Cell(grd.ActiveCell.Row, 28).Text = 0
            grd.Cell(grd.ActiveCell.Row, 32).Text = 0
            If cboTaxType.Text = "GST" Then
                ' Same state as the company puts CGST and SGST in columns 26 and 28 with IGST at
                ' 0. Any other state puts IGST in column 30 and zeroes the other two.
                If cboState.Text = GCompanyState Then
                    grd.Cell(grd.ActiveCell.Row, 30).Text = 0
                    grd.Cell(grd.ActiveCell.Row, 26).Text = dr.Item("CGST").ToString
                    grd.Cell(grd.ActiveCell.Row, 28).Text = dr.Item("SGST").ToString
                Else
                    grd.Cell(grd.ActiveCell.Row, 26).Text = 0
                    grd.Cell(grd.ActiveCell.Row, 28).Text = 0
                    grd.Cell(grd.ActiveCell.Row, 30).Text = dr.Item("IGST").ToString
                End If
                grd.Cell(grd.ActiveCell.Row, 32).Text = dr.Item("Cess").ToString
            End If

            grd.Cell(grd.ActiveCell.Row, 4).Text = dr.Item("BatchId").ToString
            grd.Cell(grd.ActiveCell.Row, 37).Text = "MB"
            grd.Cell(grd.ActiveCell.Row, 5).Text = dr.Item("BatchCode").ToString
            grd.Cell(grd.ActiveCell.Row, 10).Text = dr.Item("CRatio").ToString

            ' When the active row is the last one, a row is added, so a blank row stays at the
            ' bottom of the grid.
            If grd.ActiveCell.Row = grd.Rows - 1 Then
                grd.Rows = grd.Rows + 1
            End If
            grd.Cell(grd.ActiveCell.Row, 6).SetFocus()
            ' Stock on hand is the sum of (QtyIN - QtyOut + FreeQtyIn - FreeQtyOut) * Pack for the
            ' selected cost center, item and batch.
            Me.lblSOH.Text = obj.QOH("SELECT SUM(([QtyIN]-[QtyOut]+[FreeQtyIn]-[FreeQtyOut])*[tblStockHistory].[Pack]) AS Balance FROM [tblStockHistory] WHERE [CostCenterId]=" & DirectCast(Me.cboCostCenter.SelectedItem, ValueDescriptionPair).Value & " AND [ItemId]=" & ItemId & " AND [BatchCode]='" & SafeBatchCode & "'")
        Next
    End Sub
    Private Sub cboPurchaseOrder_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPurchaseOrder.SelectedIndexChanged
        ' The "<NONE>" entry loads nothing. Otherwise SOP is set before LoadData receives the
        ' selected order's value.
        If cboPurchaseOrder.Text = "<NONE>" Then
            Exit Sub
        End If
        SOP = True
        LoadData(DirectCast(Me.cboPurchaseOrder.SelectedItem, ValueDescriptionPair).Value)
    End Sub
    Private Sub cboReceiptNote_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboReceiptNote.SelectedIndexChanged
        ' Same pattern as the purchase order combo, but it sets DNP for a receipt note.
        If cboReceiptNote.Text = "<NONE>" Then
            Exit Sub
        End If
        DNP = True
        LoadData(DirectCast(Me.cboReceiptNote.SelectedItem, ValueDescriptionPair).Value)
    End Sub
    ''' <summary>
    ''' Runs on the worker thread, so each printer is added through Invoke on cboPrinter's own
    ''' thread.
    ''' </summary>
    Private Sub bw_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork
        dtSalesMan = SQL.GetDataTable("SELECT [EmpID],[EmpCode] FROM [tblEmployeeMaster] WHERE [Designation]='SALES MAN'")
        For Each PrinterName As String In PrinterSettings.InstalledPrinters
            cboPrinter.Invoke(New MethodInvoker(Sub() cboPrinter.Items.Add(PrinterName)))
        Next
    End Sub
    Private Sub bw_RunWorkerCompleted(ByVal sender As Object, _
                                  ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
                              Handles bw.RunWorkerCompleted
        Try
            ' Shows any exception raised in DoWork. A failure while showing it is ignored.
            If e.Error IsNot Nothing Then MsgBox(e.Error.Message)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub SalesManLoad()
        If Not flgSalesManLoad Then
            cboSalesMan.Items.Clear()
            ' For a voucher with assigned salesmen, the combo gets "<DEFAULT>" (value 1) first,
            ' then only employees whose EmpID is in the comma-separated VchSalesManIds. For
            ' example, "3,7" keeps EmpIDs 3 and 7.
            If VchSalesMan Then 'Selected Sales Man in Voucher filled in combobox
                'Default Sales Man 
                cboSalesMan.Items.Add(New ValueDescriptionPair("1", "<DEFAULT>")) 'First Item
                Dim SIds() As String = VchSalesManIds.Split(",")
                For Each dRow As DataRow In dtSalesMan.Rows
                    Dim flgSelected As Boolean = False
                    For Each ch As String In SIds
                        If dRow.Item("EmpID").ToString = ch Then
                            flgSelected = True
                        End If
                    Next
                    If flgSelected Then
                        cboSalesMan.Items.Add(New ValueDescriptionPair(dRow.Item("EmpID").ToString, dRow.Item("EmpCode").ToString))
                    End If
                Next
            Else
                For Each dRow As DataRow In dtSalesMan.Rows
                    cboSalesMan.Items.Add(New ValueDescriptionPair(dRow.Item("EmpID").ToString, dRow.Item("EmpCode").ToString))
                Next
            End If
        End If
        ' The flag is set only when the table has rows. An empty table leaves it unset, so the
        ' next call clears and rebuilds the combo.
        If Not flgSalesManLoad AndAlso dtSalesMan.Rows.Count > 0 Then
            flgSalesManLoad = True
            ' Edit mode keeps the salesman already shown. A new voucher selects the first item,
            ' then uses the salesman saved in the registry for this company code if one exists.
            If EditMode Then
                Dim CSMName As String = cboSalesMan.Text
                If Not CSMName.Trim = "" Then cboSalesMan.Text = CSMName
            Else
                cboSalesMan.SelectedIndex = 0
                'Load From Registry
                Dim RegCSMName As String = GetRegValue("PurchaseWindow_" & GCompanyCode, "SalesMan")
                If Not RegCSMName = "" Then cboSalesMan.Text = RegCSMName
            End If
        End If
    End Sub
    Private Sub cboSalesMan_DropDown(sender As Object, e As EventArgs) Handles cboSalesMan.DropDown
        SalesManLoad()
    End Sub
    Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        ' Each tick counts up. A reload is tried on ticks 1, 3, 5, 10, 20, 40 and 55, and the
        ' timer stops at 60. After the flag is set, SalesManLoad changes nothing.
        interval = interval + 1
        If interval = 1 Or interval = 3 Or interval = 5 Or interval = 10 Or interval = 20 Or interval = 40 Or interval = 55 Then
            If dtSalesMan.Rows.Count > 0 Then
                SalesManLoad()
            End If
        End If
        If interval = 60 Then
            timer.Stop()
        End If
    End Sub
    Private Sub chkRatePerCal_CheckedChanged(sender As Object, e As EventArgs) Handles chkRatePerCal.CheckedChanged
        ' Columns 13, 15 and 17 are shown only while the box is checked. The setting is saved to
        ' the registry.
        grd.Column(13).Visible = Me.chkRatePerCal.Checked
        grd.Column(15).Visible = Me.chkRatePerCal.Checked
        grd.Column(17).Visible = Me.chkRatePerCal.Checked
        SetRegValue("PurchaseWindow", "RatePerCal", Me.chkRatePerCal.Checked)
    End Sub
    Private Sub txtInvDiscount_KeyUp(sender As Object, e As KeyEventArgs) Handles txtInvDiscount.KeyUp
        ' The amount becomes a percentage of gross, rounded to 2 places. For example, a discount
        ' of 50 on a gross of 1000 gives 5.00.
        Dim per As Double = Math.Round((Val(txtInvDiscount.Text) * 100) / Val(lblGrossAmt.Text), 2).ToString("0.00")
        txtInvDisPer.Text = per
        ' Rows 1 through Rows-2 are updated, which skips row 0 and the trailing blank row.
        For J As Integer = 1 To grd.Rows - 2
            grd.Cell(J, 21).Text = per
            Calculation(J)
        Next
    End Sub
    Private Sub txtInvDisPer_KeyUp(sender As Object, e As KeyEventArgs) Handles txtInvDisPer.KeyUp
        ' The reverse of the amount box. For example, 5% of a gross of 1000 gives 50.00, and each
        ' data row then receives the typed percentage.
        txtInvDiscount.Text = Math.Round(Val(lblGrossAmt.Text) * Val(txtInvDisPer.Text) / 100, 2).ToString("0.00")
        For J As Integer = 1 To grd.Rows - 2
            grd.Cell(J, 21).Text = Val(txtInvDisPer.Text)
            Calculation(J)
        Next
    End Sub

End Class
