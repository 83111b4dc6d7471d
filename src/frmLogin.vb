Imports System.Data.SqlClient

' The login: company from TPPSETUP.tblCompany, user and password from that company's tblUser.
' On success it sets the globals the program reads, brings the company database up to date and
' opens the main window's menus.
Public Class frmLogin

    ''' <summary>
    ''' Only active companies are listed, in CompanyID order. Each entry carries CompanyCode as its
    ''' value and shows "code - name". The first one is preselected, so with at least one company a
    ''' user can log in without touching the list. With none, btnLogin stops at the "Please Select
    ''' Company" check. A failing query only shows its message and leaves the list empty.
    ''' </summary>
    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim dt As DataTable = New clsdbConnect("TPPSETUP").GetDataTable("SELECT [CompanyCode],[CompanyName] FROM [tblCompany] WHERE [Active]='True' ORDER BY [CompanyID]", False)
            cboCompany.Items.Clear()
            For Each dr As DataRow In dt.Rows
                cboCompany.Items.Add(New ValueDescriptionPair(dr("CompanyCode").ToString, dr("CompanyCode").ToString & " - " & dr("CompanyName").ToString))
            Next
            If cboCompany.Items.Count > 0 Then cboCompany.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Try
            If cboCompany.SelectedItem Is Nothing Then
                MsgBox("Please Select Company", MsgBoxStyle.Information)
                Exit Sub
            End If
            ' The chosen company's code goes into the global before any query below, because the
            ' user, group and company-master reads all belong to that company.
            GCompanyCode = DirectCast(cboCompany.SelectedItem, ValueDescriptionPair).Value
            Dim obj As New clsdbConnect("")
            ' The user name is trimmed and passed as a parameter, and only active users qualify.
            ' The LEFT JOIN keeps a user whose group row is missing; UserGroup then comes back as
            ' DBNull.
            Dim dt As DataTable = obj.GetDataTable("SELECT u.[UserId],u.[UserName],u.[Password],u.[DisplayName],u.[UserGroupId],g.[UserGroup] FROM [tblUser] u LEFT JOIN [tblUserGroup] g ON g.[UserGroupId]=u.[UserGroupId] WHERE u.[UserName]=@UserName AND u.[Active]='True'", False, New SqlParameter("@UserName", txtUserName.Text.Trim))
            ' An unknown name and a wrong password get the same message, and only the password box
            ' is cleared. The stored password must equal the typed text as entered, with no
            ' trimming. When several active rows share the name, only the first is checked.
            If dt.Rows.Count = 0 OrElse dt.Rows(0)("Password").ToString <> txtPassword.Text Then
                MsgBox("Invalid User Name or Password", MsgBoxStyle.Exclamation)
                txtPassword.Text = ""
                txtPassword.Focus()
                Exit Sub
            End If
            Dim dr As DataRow = dt.Rows(0)
            UserID = dr("UserId")
            UserName = dr("UserName").ToString
            Password = dr("Password").ToString
            DisplayName = dr("DisplayName").ToString
            UserGroupId = dr("UserGroupId")
            UserGroup = dr("UserGroup").ToString

            ' Rows(0) needs tblCompanyMaster to hold a row. On an empty table this line throws,
            ' the Catch shows the message, and the login window stays open with the user globals
            ' already set.
            Dim cm As DataRow = obj.GetDataTable("SELECT [CompanyName],[Address],[State],[GSTIN],[FyStartDate],[FyEndDate] FROM [tblCompanyMaster]", False).Rows(0)
            GCompanyName = cm("CompanyName").ToString
            GCompanyAddress = cm("Address").ToString
            GCompanyState = cm("State").ToString
            GCompanyGSTIN = cm("GSTIN").ToString
            FyStartDate = cm("FyStartDate")
            FyEndDate = cm("FyEndDate")
            ' LoginDate is today pulled into the financial year. A day before FyStartDate becomes
            ' FyStartDate, and a day after FyEndDate becomes FyEndDate, so logging into a past
            ' year lands on its last day.
            LoginDate = Today
            If LoginDate < FyStartDate Then LoginDate = FyStartDate
            If LoginDate > FyEndDate Then LoginDate = FyEndDate

            UpdateDB(False)
            LoadSettings()

            ' The main window is unlocked only after every step above has succeeded. Any exception
            ' skips these lines and leaves the menus disabled. The status bar then shows
            ' DisplayName, DataSource and ServerModel.
            frmMain.mnuMain.Enabled = True
            frmMain.StatusStrip.Enabled = True
            frmMain.plMenu.Enabled = True
            frmMain.ToolStripStatusUserName.Text = DisplayName
            frmMain.ToolStripStatusServerName.Text = DataSource
            frmMain.ToolStripStatusType.Text = ServerModel
            frmMain.MenuLoad()
            frmMain.tmMain.Start()
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ' Number formats and the feature flags, each stored by frmApplicationSettings under the
    ' flag's name without its leading G (as frmMBR stores ShowMBRNegativeStock).
    Private Sub LoadSettings()
        ' Each format is "0." followed by as many zeros as its rounding global. For example,
        ' GCurrencyRound = 2 gives "0.00", so 7.5 prints as "7.50". A negative count makes New
        ' String throw, and btnLogin_Click's Catch reports that.
        FixCFormat = "0." & New String("0"c, GCurrencyRound)
        FixBFormat = "0." & New String("0"c, GBillAmtRound)
        FixQFormat = "0." & New String("0"c, GQtyRound)
        FixPFormat = "0." & New String("0"c, GPriceRound)
        MultiBatchRate = Flag("MultiBatchRate")
        GLockSaleRate = Flag("LockSaleRate")
        GLockDate = Flag("LockDate")
        GAutoRoundoff = Flag("AutoRoundoff")
        GLabelPrinting = Flag("LabelPrinting")
        GBlockNegativeStock = Flag("BlockNegativeStock")
        GPriceRangeLimit = Flag("PriceRangeLimit")
        GPrintMessage = Flag("PrintMessage")
        GLockMixedMode = Flag("LockMixedMode")
        GShowCRate = Flag("ShowCRate")
        GShowMBRNegativeStock = Flag("ShowMBRNegativeStock")
        GAgent = Flag("Agent")
        GInvoiceDiscount = Flag("InvoiceDiscount")
        GAllowZeroBill = Flag("AllowZeroBill")
        GIncludeExpense = Flag("IncludeExpense")
        GSetFocusonItem = Flag("SetFocusonItem")
        GArea = Flag("Area")
        GPartySearch = Flag("PartySearch")
        GHideSideMenu = Flag("HideSideMenu")
        GMnfDiscount = Flag("MnfDiscount")
        GSummarizeInvoice = Flag("SummarizeInvoice")
        GCounter = Flag("Counter")
        GOffer = Flag("Offer")
        GScheme = Flag("Scheme")
        GLoyaltyCard = Flag("LoyaltyCard")
        GCreditManager = Flag("CreditManager")
        GShowCess = Flag("ShowCess")
        GLockCostCenter = Flag("LockCostCenter")
        GPrintMNFBarcode = Flag("PrintMNFBarcode")
        GCashDesk = Flag("CashDesk")
        GPriceList = Flag("PriceList")
        GFree = Flag("Free")
        GOrderProcessing = Flag("OrderProcessing")
        GNoteProcessing = Flag("NoteProcessing")
        GSalesUnitPrice = Flag("SalesUnitPrice")
        GItemDiscount = Flag("ItemDiscount")
        GEComAutoSync = Flag("EComAutoSync")
        GPoleDisplay = Flag("PoleDisplay")
        GPoleDisplayPort = GetSettings("PoleDisplayPort")
        GFTPUrl = GetSettings("FTPUrl")
        GFTPUser = GetSettings("FTPUser")
        GFTPPassword = GetSettings("FTPPassword")
        GLiveAppUrl = GetSettings("LiveAppUrl")
        ' AutoBackup and its path change only when their setting holds a value; otherwise the
        ' globals keep what they held before the login.
        If GetSettings("AutoBackup") <> "" Then GAutoBackup = Flag("AutoBackup")
        If GetSettings("AutoBackupPath") <> "" Then GAutoBackupPath = GetSettings("AutoBackupPath")
    End Sub

    ''' <summary>
    ''' A flag is on only when its stored setting equals the text True. Any other value, or a
    ''' missing setting, reads as off.
    ''' </summary>
    Private Function Flag(ByVal KeyName As String) As Boolean
        Return GetSettings(KeyName) = "True"
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel ends the whole application, not just this window, since the main menus stay
        ' disabled until a login succeeds.
        Application.Exit()
    End Sub
End Class
