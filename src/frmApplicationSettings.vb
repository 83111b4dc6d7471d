Option Strict Off
Option Explicit On

''' <summary>
''' Settings > Applicaton: the feature flags and values that frmLogin reads at login, each kept in
''' tblSettings under the flag's name without its leading G (a check box's Tag is that name).
''' </summary>
Public Class frmApplicationSettings

    ''' <summary>
    ''' Each box in flpFlags uses its Tag as the settings key and is checked only when the stored
    ''' text is exactly "True". An unset key or any other text leaves it unchecked. The loop casts
    ''' every control in the panel to CheckBox, so anything else placed there ends the load in the
    ''' Catch.
    ''' </summary>
    Private Sub frmApplicationSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            For Each chk As CheckBox In flpFlags.Controls
                chk.Checked = (GetSettings(chk.Tag) = "True")
            Next
            txtPoleDisplayPort.Text = GetSettings("PoleDisplayPort")
            txtFTPUrl.Text = GetSettings("FTPUrl")
            txtFTPUser.Text = GetSettings("FTPUser")
            txtFTPPassword.Text = GetSettings("FTPPassword")
            txtLiveAppUrl.Text = GetSettings("LiveAppUrl")
            ' Unset keys show the program's defaults, as frmLogin keeps them.
            chkAutoBackup.Checked = IIf(GetSettings("AutoBackup") = "", GAutoBackup, GetSettings("AutoBackup") = "True")
            txtAutoBackupPath.Text = IIf(GetSettings("AutoBackupPath") = "", GAutoBackupPath, GetSettings("AutoBackupPath"))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Every key is written to tblSettings first, then the matching globals are updated, so the
    ''' running session uses the new values without logging in again.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            For Each chk As CheckBox In flpFlags.Controls
                ' Checked.ToString stores "True" or "False", which matches the exact "True" test
                ' at load.
                SetSettings(chk.Tag, chk.Checked.ToString)
            Next
            SetSettings("PoleDisplayPort", txtPoleDisplayPort.Text.Trim)
            SetSettings("FTPUrl", txtFTPUrl.Text.Trim)
            SetSettings("FTPUser", txtFTPUser.Text.Trim)
            ' The password is stored exactly as typed, spaces included; the other text fields are
            ' trimmed.
            SetSettings("FTPPassword", txtFTPPassword.Text)
            SetSettings("LiveAppUrl", txtLiveAppUrl.Text.Trim)
            SetSettings("AutoBackup", chkAutoBackup.Checked.ToString)
            SetSettings("AutoBackupPath", txtAutoBackupPath.Text.Trim)

            ' The globals are assigned here control by control, apart from the Tag loop. A box
            ' added to flpFlags is saved by the loop, but its global changes only if a line for it
            ' is added here.
            MultiBatchRate = chkMultiBatchRate.Checked
            GLockSaleRate = chkLockSaleRate.Checked
            GLockDate = chkLockDate.Checked
            GAutoRoundoff = chkAutoRoundoff.Checked
            GLabelPrinting = chkLabelPrinting.Checked
            GBlockNegativeStock = chkBlockNegativeStock.Checked
            GPriceRangeLimit = chkPriceRangeLimit.Checked
            GPrintMessage = chkPrintMessage.Checked
            GLockMixedMode = chkLockMixedMode.Checked
            GShowCRate = chkShowCRate.Checked
            GShowMBRNegativeStock = chkShowMBRNegativeStock.Checked
            GAgent = chkAgent.Checked
            GInvoiceDiscount = chkInvoiceDiscount.Checked
            GAllowZeroBill = chkAllowZeroBill.Checked
            GIncludeExpense = chkIncludeExpense.Checked
            GSetFocusonItem = chkSetFocusonItem.Checked
            GArea = chkArea.Checked
            GPartySearch = chkPartySearch.Checked
            GHideSideMenu = chkHideSideMenu.Checked
            GMnfDiscount = chkMnfDiscount.Checked
            GSummarizeInvoice = chkSummarizeInvoice.Checked
            GCounter = chkCounter.Checked
            GOffer = chkOffer.Checked
            GScheme = chkScheme.Checked
            GLoyaltyCard = chkLoyaltyCard.Checked
            GCreditManager = chkCreditManager.Checked
            GShowCess = chkShowCess.Checked
            GLockCostCenter = chkLockCostCenter.Checked
            GPrintMNFBarcode = chkPrintMNFBarcode.Checked
            GCashDesk = chkCashDesk.Checked
            GPriceList = chkPriceList.Checked
            GFree = chkFree.Checked
            GOrderProcessing = chkOrderProcessing.Checked
            GNoteProcessing = chkNoteProcessing.Checked
            GSalesUnitPrice = chkSalesUnitPrice.Checked
            GItemDiscount = chkItemDiscount.Checked
            GEComAutoSync = chkEComAutoSync.Checked
            GPoleDisplay = chkPoleDisplay.Checked
            GPoleDisplayPort = txtPoleDisplayPort.Text.Trim
            GFTPUrl = txtFTPUrl.Text.Trim
            GFTPUser = txtFTPUser.Text.Trim
            GFTPPassword = txtFTPPassword.Text
            GLiveAppUrl = txtLiveAppUrl.Text.Trim
            GAutoBackup = chkAutoBackup.Checked
            ' A blank path is still stored in tblSettings, so the next load shows the default
            ' again, but the current GAutoBackupPath is kept instead of being blanked.
            If txtAutoBackupPath.Text.Trim <> "" Then GAutoBackupPath = txtAutoBackupPath.Text.Trim
            MsgBox("Settings Saved", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmApplicationSettings_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 saves with the same checks as the button, and Esc closes without saving.
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmApplicationSettings_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub
End Class
