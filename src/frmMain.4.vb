' Menu and toolbar handlers for the MDI main window. Most of them open a child form by setting its
' MdiParent to this window, then calling Show and Activate on the form's default instance. A
' second click therefore brings an already open form to the front instead of opening a copy. A few
' handlers call LoadWindow on the child first, and two start executables from the application's
' startup folder, showing any failure in a message box. Closing all children is guarded by a
' Yes/No prompt.
Imports System.Data.SqlClient
Imports System.Security
Imports System.Security.Permissions
Imports System.Security.Cryptography
Imports System.Diagnostics
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports QRCoder
Imports BarcodeLib.Barcode
Imports System.Management

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles both the menu item and the toolbar button, so both go through the same confirmation.
    ''' </summary>
    Private Sub CloseAllFormsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllFormsToolStripMenuItem.Click, btnCloseAll.Click
        Try
            ' Nothing closes unless the user answers Yes. If one child's Close throws, the loop
            ' stops, the message is shown, and the remaining children stay open.
            If MsgBox("Do you want to close all forms?", MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                For Each Frm As Form In Me.MdiChildren
                    Frm.Close()
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub AnyDeskToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnyDeskToolStripMenuItem.Click
        Try
            ' Starts an executable from the startup folder. If Shell cannot find or start it, the
            ' Catch shows the error instead of letting it escape the click handler.
            Shell(Application.StartupPath & "\AnyDesk.exe ", AppWinStyle.NormalFocus)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub EmployeeToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmployeeToolStripMenuItem.Click
        ' Uses the form's default instance, so Show on a form that is already open does not create
        ' a second one, and Activate brings it to the front. The same three steps open every child
        ' below unless noted.
        frmEmployee.MdiParent = Me
        frmEmployee.Show()
        frmEmployee.Activate()
    End Sub

    Private Sub GSTR1ReturnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GSTR1ReturnToolStripMenuItem.Click
        frmGSTR1Report.MdiParent = Me
        frmGSTR1Report.Show()
        frmGSTR1Report.Activate()
    End Sub

    Private Sub ToolStripStatusUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusUrl.Click
        ' The status-bar link acts only when PNAME equals this fixed name; otherwise clicking it
        ' does nothing.
        If PNAME = "CONTOSO SYSTEMS" Then
            ' Starts a browser process with a fixed web address as its argument.
            System.Diagnostics.Process.Start("iexplore", "www.contososystems.example")
        End If
    End Sub

    Private Sub GSTR2ReturnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GSTR2ReturnToolStripMenuItem.Click
        frmGSTR2Report.MdiParent = Me
        frmGSTR2Report.Show()
        frmGSTR2Report.Activate()
    End Sub

    Private Sub LoyaltyCardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoyaltyCardToolStripMenuItem.Click
        frmLoyaltyCard.MdiParent = Me
        frmLoyaltyCard.Show()
        frmLoyaltyCard.Activate()
    End Sub

    Private Sub AgentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgentToolStripMenuItem.Click
        frmAgent.MdiParent = Me
        frmAgent.Show()
        frmAgent.Activate()
    End Sub

    Private Sub EWayBillToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EWayBillToolStripMenuItem.Click
        frmEwayBill.MdiParent = Me
        frmEwayBill.Show()
        frmEwayBill.Activate()
    End Sub

    Private Sub ChequeRegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChequeRegisterToolStripMenuItem.Click
        frmChequeRegister.MdiParent = Me
        frmChequeRegister.Show()
        frmChequeRegister.Activate()
    End Sub

    Private Sub BarcodePrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarcodePrintToolStripMenuItem.Click
        frmBarcodePrint.MdiParent = Me
        frmBarcodePrint.Show()
        frmBarcodePrint.Activate()
    End Sub

    ''' <summary>
    ''' Despite the menu item's name, this opens frmMigrationReport.
    ''' </summary>
    Private Sub TestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestToolStripMenuItem.Click
        frmMigrationReport.MdiParent = Me
        frmMigrationReport.Show()
        frmMigrationReport.Activate()
    End Sub

    Private Sub TTMToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TTMToolStripMenuItem.Click
        frmTTM.MdiParent = Me
        frmTTM.Show()
        frmTTM.Activate()
    End Sub

    Private Sub VTMToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VTMToolStripMenuItem.Click
        frmVTM.MdiParent = Me
        frmVTM.Show()
        frmVTM.Activate()
    End Sub

    Private Sub AreaToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AreaToolStripMenuItem.Click
        frmArea.MdiParent = Me
        ' LoadWindow is called with fixed arguments on every click, before Show, even when the
        ' form is already open.
        frmArea.LoadWindow(False, 0, False, Nothing)
        frmArea.Show()
        frmArea.Activate()
    End Sub

    Private Sub ExpiryListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpiryListToolStripMenuItem.Click
        frmExpiryList.MdiParent = Me
        frmExpiryList.Show()
        frmExpiryList.Activate()
    End Sub

    Private Sub DoctorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoctorToolStripMenuItem.Click
        frmDoctor.MdiParent = Me
        ' Same LoadWindow call with the same fixed arguments as the area form.
        frmDoctor.LoadWindow(False, 0, False, Nothing)
        frmDoctor.Show()
        frmDoctor.Activate()
    End Sub

    Private Sub InvoiceImportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvoiceImportToolStripMenuItem.Click
        frmInvoiceImport.MdiParent = Me
        frmInvoiceImport.Show()
        frmInvoiceImport.Activate()
    End Sub

    Private Sub UnitToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnitToolStripMenuItem.Click
        frmUnit.MdiParent = Me
        frmUnit.Show()
        frmUnit.Activate()
    End Sub

    Private Sub ItemOfferToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemOfferToolStripMenuItem.Click
        frmOffer.MdiParent = Me
        frmOffer.Show()
        frmOffer.Activate()
    End Sub

    Private Sub SchemeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SchemeToolStripMenuItem.Click
        frmScheme.MdiParent = Me
        ' frmScheme takes a single-argument LoadWindow, also called on every click before Show.
        frmScheme.LoadWindow(False)
        frmScheme.Show()
        frmScheme.Activate()
    End Sub

    Private Sub SoftwareUpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SoftwareUpdateToolStripMenuItem.Click
        Try
            ' Passes a fixed command-line argument to the updater in the startup folder. A failure
            ' to start it is shown in a message box, and the application keeps running.
            Shell(Application.StartupPath & "\Updater.exe TPP", AppWinStyle.NormalFocus)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub WebAPIToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebAPIToolStripMenuItem.Click
        frmWebAPI.MdiParent = Me
        frmWebAPI.Show()
        frmWebAPI.Activate()
    End Sub

End Class
