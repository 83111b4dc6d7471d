' Fills the salesman list on demand, saves and restores print options and the chosen salesman in
' the registry, sends print, preview and print-design requests to one of three print windows, and
' spreads an invoice-level discount across the grid rows. SalesManLoad fills the list once,
' guarded by flgSalesManLoad, and is called from the combo's DropDown and from timer ticks.
' Printing acts only when ParentVoucher is "SalesReturn" or "PurchaseReturn", and the window
' chosen depends on the text of cboPrintScheme. Both discount boxes write one percent into every
' data row and then call Calculation on each row.
Imports VB = Microsoft.VisualBasic
Imports FlexCell
Imports System.Data.OleDb
Imports System.Math
Imports Newtonsoft.Json
Imports System.Threading

Partial Public Class frmStockJournal
    Inherits System.Windows.Forms.Form
    '------------------------------------

    Sub SalesManLoad()
        ' The list is cleared and rebuilt only while the flag is False, so once it is set, later
        ' calls leave the combo as it is.
        If flgSalesManLoad = False Then
            cboSalesMan.Items.Clear()
            If VchSalesMan Then
                ' With VchSalesMan on, a "<DEFAULT>" entry with value "1" comes first. After it
                ' come only the employees whose EmpID exactly equals one of the comma-separated
                ' entries in VchSalesManIds.
                cboSalesMan.Items.Add(New ValueDescriptionPair("1", "<DEFAULT>"))
                Dim ids() As String
                ids = VchSalesManIds.Split(",")
                For Each r As DataRow In dtSalesMan.Rows
                    Dim flgFound As Boolean = False
                    ' The loop does not exit on a match, but flgFound only goes True, so each row
                    ' is added at most once.
                    For Each t As String In ids
                        If r("EmpID").ToString = t Then
                            flgFound = True
                        End If
                    Next
                    If flgFound Then cboSalesMan.Items.Add(New ValueDescriptionPair(r("EmpID").ToString, r("EmpCode").ToString))
                Next
            Else
                For Each r As DataRow In dtSalesMan.Rows
                    cboSalesMan.Items.Add(New ValueDescriptionPair(r("EmpID").ToString, r("EmpCode").ToString))
                Next
            End If
        End If

        ' The flag is set only when dtSalesMan has rows, so an empty table leaves it False and the
        ' next call tries again.
        If flgSalesManLoad = False AndAlso dtSalesMan.Rows.Count > 0 Then
            flgSalesManLoad = True
            If EditMode Then
                ' Setting the text it already had makes the combo look for a matching item in the
                ' rebuilt list.
                Dim Supplier As String = cboSalesMan.Text
                If Supplier.Trim <> "" Then cboSalesMan.Text = Supplier
            Else
                ' A new voucher starts on the first item. The salesman last saved by SaveWindow
                ' then replaces it if one was stored.
                cboSalesMan.SelectedIndex = 0

                Dim SalesMan As String = GetRegValue("StockJournalWindow", "SalesMan")
                If SalesMan <> "" Then cboSalesMan.Text = SalesMan
            End If
        End If
    End Sub
    Private Sub cboSalesMan_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSalesMan.DropDown
        SalesManLoad()
    End Sub
    Private Sub timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timer.Tick
        ' The counter advances once per tick. Loading is retried on ticks 1, 3, 5, 10 and 55, and
        ' on the ticks equal to DisAmt and SOH. The timer stops at tick 60.
        interval = interval + 1
        If interval = 1 Or interval = 3 Or interval = 5 Or interval = 10 Or interval = DisAmt Or interval = SOH Or interval = 55 Then
            If dtSalesMan.Rows.Count > 0 Then SalesManLoad()
        End If
        If interval = 60 Then timer.Stop()
    End Sub
    ''' <summary>
    ''' The print options are keyed by VchType, while the salesman uses one shared key, so it
    ''' carries over between voucher types. Any registry error is ignored.
    ''' </summary>
    Sub SaveWindow()
        Try
            SetRegValue("StockJournalWindow_" & VchType, "AutoPrint", chkAutoPrint.Checked)
            SetRegValue("StockJournalWindow_" & VchType, "PrintPreview", chkPrintPreview.Checked)
            SetRegValue("StockJournalWindow_" & VchType, "Printer", cboPrinter.Text)

            SetRegValue("StockJournalWindow", "SalesMan", cboSalesMan.Text)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reads what SaveWindow writes. Blank values are skipped so the controls keep their defaults.
    ''' The stored strings are converted implicitly to Boolean, and any error leaves the rest
    ''' unread.
    ''' </summary>
    Sub GetWindow()
        Dim REG_KEY_RES As String = ""
        Try
            REG_KEY_RES = GetRegValue("StockJournalWindow_" & VchType, "AutoPrint")
            If REG_KEY_RES <> "" Then chkAutoPrint.Checked = REG_KEY_RES
            REG_KEY_RES = GetRegValue("StockJournalWindow_" & VchType, "PrintPreview")
            If REG_KEY_RES <> "" Then chkPrintPreview.Checked = REG_KEY_RES
            REG_KEY_RES = GetRegValue("StockJournalWindow_" & VchType, "Printer")
            If REG_KEY_RES <> "" Then cboPrinter.Text = REG_KEY_RES

            REG_KEY_RES = GetRegValue("StockJournalWindow", "SalesMan")
            If REG_KEY_RES <> "" Then cboSalesMan.Text = REG_KEY_RES
        Catch ex As Exception

        End Try
    End Sub
    Private Sub btnPrintDesign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintDesign.Click
        If ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then
            ' Stores the chosen scheme under a VchType-based setting before opening the matching
            ' window's shared instance as an MDI child of frmMain. A scheme name outside the three
            ' listed opens nothing.
            SetSettings(VchType & "_CURRENT PRINTSCHEME", cboPrintScheme.Text)

            If cboPrintScheme.Text = "STANDARD" Then
                frmSTDPrint.MdiParent = frmMain
                frmSTDPrint.LoadWindow(Me, "STANDARD", "")
                frmSTDPrint.Show()
                frmSTDPrint.Activate()
            End If
            If cboPrintScheme.Text = "Thermal Print" Then
                frmRollPrint.MdiParent = frmMain
                frmRollPrint.LoadWindow(Me, "ThermalWSPrint", "")
                frmRollPrint.Show()
                frmRollPrint.Activate()
            End If
            If cboPrintScheme.Text = "Line Print" Then
                frmLinePrint.MdiParent = frmMain
                frmLinePrint.LoadWindow(Me)
                frmLinePrint.Show()
                frmLinePrint.Activate()
            End If
        End If
    End Sub
    Private Sub Print(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        ' A printer's error is shown here; after a save SaveVoucher lets it pass.
        Try
            Print()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Each call builds a fresh print window, loads it from this form and prints. It then runs
    ''' DoEvents so pending messages are handled before the window is disposed.
    ''' </summary>
    Sub Print()
        If ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then
            If cboPrintScheme.Text = "STANDARD" Then
                Dim ofrm As New frmSTDPrint
                ofrm.LoadWindow(Me, "STANDARD", "")
                ofrm.Print()
                System.Windows.Forms.Application.DoEvents()
                ofrm.Dispose()
            End If
            If cboPrintScheme.Text = "Thermal Print" Then
                Dim ofrm As New frmRollPrint
                ofrm.LoadWindow(Me, "ThermalWSPrint", "")
                ofrm.Print()
                System.Windows.Forms.Application.DoEvents()
                ofrm.Dispose()
            End If
            If cboPrintScheme.Text = "Line Print" Then
                Dim ofrm As New frmLinePrint
                ofrm.LoadWindow(Me)
                ofrm.Print()
                System.Windows.Forms.Application.DoEvents()
                ofrm.Dispose()
            End If
        End If
    End Sub
    Private Sub PrintPreview(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintPreview()
    End Sub
    ''' <summary>
    ''' Follows the same path as Print but previews instead. "Line Print" only shows a message,
    ''' since it has no preview.
    ''' </summary>
    Sub PrintPreview()
        If ParentVoucher = "SalesReturn" Or ParentVoucher = "PurchaseReturn" Then
            If cboPrintScheme.Text = "STANDARD" Then
                Dim ofrm As New frmSTDPrint
                ofrm.LoadWindow(Me, "STANDARD", "")
                ofrm.PrintPreview()
                System.Windows.Forms.Application.DoEvents()
                ofrm.Dispose()
            End If
            If cboPrintScheme.Text = "Thermal Print" Then
                Dim ofrm As New frmRollPrint
                ofrm.LoadWindow(Me, "ThermalWSPrint", "")
                ofrm.PrintPreview()
                System.Windows.Forms.Application.DoEvents()
                ofrm.Dispose()
            End If
            If cboPrintScheme.Text = "Line Print" Then
                MsgBox("Line Print has no Preview available")
            End If
        End If
    End Sub
    Private Sub txtInvDiscount_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInvDiscount.KeyUp
        ' An amount becomes a percent of gross, e.g. 50 on 1000 gives 5.00. A zero or blank gross
        ' gives 0.
        Dim invDisper As Double = 0
        If Val(lblGrossAmt.Text) <> 0 Then invDisper = Math.Round(Val(txtInvDiscount.Text) * 100 / Val(lblGrossAmt.Text), 2).ToString("0.00")
        txtInvDisPer.Text = invDisper
        ' Skips row 0 and the last grid row. Every other row gets the same percent, and
        ' Calculation recomputes it.
        For i = 1 To grd.Rows - 2
            grd.Cell(i, DisPer).Text = invDisper
            Call Calculation(i)
        Next
    End Sub
    Private Sub txtInvDisPer_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInvDisPer.KeyUp
        ' The percent becomes an amount of gross, e.g. 5 on a gross of 1000 gives 50.00. A blank
        ' percent gives 0.00.
        txtInvDiscount.Text = Math.Round(Val(lblGrossAmt.Text) * Val(txtInvDisPer.Text) / 100, 2).ToString("0.00")
        For i = 1 To grd.Rows - 2
            ' Rows get the percent as typed, not rounded, unlike the rounded value
            ' txtInvDiscount_KeyUp writes.
            grd.Cell(i, DisPer).Text = Val(txtInvDisPer.Text)
            Call Calculation(i)
        Next
    End Sub
End Class
