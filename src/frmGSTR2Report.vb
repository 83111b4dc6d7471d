Imports System.Data.SqlClient

''' <summary>
''' GSTR2: the taxable value and the CGST, SGST, IGST and cess of the purchase bills of a period,
''' by tax rate or by the supplier's GSTIN (from its ledger), shown through frmReports.
''' </summary>
Public Class frmGSTR2Report
    ''' <summary>
    ''' Builds a grouped SUM query over the purchase detail lines joined to the supplier's ledger,
    ''' opens a new frmReports inside frmMain and passes it the query with both dates as parameters.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' A False from CheckPermission ends the click with nothing opened.
        If CheckPermission("GSTReport", 0, True) = False Then Exit Sub
        ' The whole last day is taken in: To 18-Jan becomes 18-Jan 23:59:59.
        Dim ToDate As Date = dtpTo.Value.Date.AddHours(23).AddMinutes(59).AddSeconds(59)
        ' By default there is one row per tax rate of the purchase detail lines.
        Dim sGroup As String = "[tblPurchaseDetails].[TaxPer]"
        Dim sName As String = "[tblPurchaseDetails].[TaxPer] AS [GST(%)]"
        Dim sNames As String = "1"
        If trvMain.SelectedNode.Name = "PartyWise" Then
            ' Party-wise rows take the GSTIN from tblLedger, not from the bill, and group it with
            ' the bill's party name.
            sGroup = "[tblLedger].[GSTIN],[tblPurchase].[Party]"
            sName = "[tblLedger].[GSTIN] AS [GSTIN],[tblPurchase].[Party]"
            sNames = "1,2"
        End If
        ' The join to tblLedger is an inner join through LedgerID, so a bill whose ledger row is
        ' absent is left out of both groupings. Only uncancelled vouchers of parent type Purchase
        ' count, and they are dated by VchDate.
        Dim sQuery As String = "SELECT " & sName & ",SUM([tblPurchaseDetails].[Taxable]) AS [Taxable Value],SUM([tblPurchaseDetails].[CGSTAmt]) AS [CGST],SUM([tblPurchaseDetails].[SGSTAmt]) AS [SGST],SUM([tblPurchaseDetails].[IGSTAmt]) AS [IGST],SUM([tblPurchaseDetails].[CessAmt]) AS [Cess],SUM([tblPurchaseDetails].[TaxAmt]) AS [Tax Amount],SUM([tblPurchaseDetails].[NetAmt]) AS [Net Amount]" & _
            " FROM [tblPurchase],[tblPurchaseDetails],[tblLedger] WHERE [tblPurchase].[VchID]=[tblPurchaseDetails].[VchID] AND [tblLedger].[LedgerID]=[tblPurchase].[LedgerID] AND [tblPurchase].[Cancelled]='False' AND [tblPurchase].[ParentVoucher]='Purchase'" & _
            " AND [tblPurchase].[VchDate] BETWEEN @FromDate AND @ToDate GROUP BY " & sGroup & " ORDER BY " & sGroup
        Dim frm As New frmReports
        Try
            ' This is set before Show so that the report opens as a child of frmMain.
            frm.MdiParent = frmMain
            frm.Show()
            frm.Activate()
            ' The title names the selected node and the two picker texts; the From parameter is
            ' midnight of its day.
            frm.LoadWindow(sQuery, "GSTR2 - " & trvMain.SelectedNode.Text & " From [" & dtpFrom.Text & "] To [" & dtpTo.Text & "]", sNames, "", "", New SqlParameter("@FromDate", dtpFrom.Value.Date), New SqlParameter("@ToDate", ToDate))
        Catch ex As Exception
            ' Failures in LoadWindow land here after the report window has been shown.
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmGSTR2Report_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' MinDate and MaxDate first: a Value outside them throws.
            dtpFrom.MinDate = FyStartDate : dtpFrom.MaxDate = FyEndDate : dtpFrom.Value = LoginDate
            dtpTo.MinDate = FyStartDate : dtpTo.MaxDate = FyEndDate : dtpTo.Value = LoginDate
            ' Gives btnShow_Click a selected node whose Name it can test.
            trvMain.SelectedNode = trvMain.Nodes(0)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub frmGSTR2Report_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' F5 behaves like the Show button, permission check included.
        If e.KeyCode = Keys.F5 Then btnShow_Click(sender, e)
    End Sub

    Private Sub frmGSTR2Report_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the form on frmMain, shifted 7 left and 42 up: frmMain 768 high and this form
        ' 400 high give Top = 384 - 200 - 42 = 142.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
