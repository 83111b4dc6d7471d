Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' Loyalty card schemes (tblLoyaltyCard), which the sales bill offers when GLoyaltyCard is on: a bill
' earns one point per Sales Value of its total (frmSales writes them to tblPoints); at Target
' Points the customer gets Discount off the bill, once for a Spending scheme, once per target
' reached otherwise. A click on one in the list loads it for editing, New clears the fields.
Public Class frmLoyaltyCard
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' One connection object serves every query of the form. EditMode and RefId together decide
    ''' whether Save updates the scheme RefId names or inserts a new one; RefId is 0 in new mode.
    ''' </summary>
    Dim obj As clsdbConnect = New clsdbConnect("")
    Dim EditMode As Boolean
    Dim RefId As Integer

    ''' <summary>
    ''' Save is checked against the Update or the Save right depending on the mode. The name, the
    ''' Sales Value and a duplicate name are then checked before anything is written.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode = True Then
                If CheckPermission("LoyaltyCard", AccessTypes.Update, True) = False Then
                    Exit Sub
                End If
            Else
                If CheckPermission("LoyaltyCard", AccessTypes.Save, True) = False Then
                    Exit Sub
                End If
            End If
            If txtCardScheme.Text.Trim = "" Then
                MsgBox("Please Enter Card Scheme", MsgBoxStyle.Information)
                txtCardScheme.Focus()
                Exit Sub
            End If
            ' The sales bill divides its total by the Sales Value, so it cannot be 0.
            If Val(txtSalesValue.Text) <= 0 Then
                MsgBox("Please Enter Sales Value", MsgBoxStyle.Information)
                txtSalesValue.Focus()
                Exit Sub
            End If

            Dim CardScheme As String = txtCardScheme.Text.Trim
            ' A name another scheme already has is refused, in new and edit mode alike.
            If obj.GetDataTable("SELECT [CardID] FROM [tblLoyaltyCard] WHERE [CardScheme]=@CardScheme AND [CardID]<>@CardID", False, _
                                New SqlParameter("@CardScheme", CardScheme), New SqlParameter("@CardID", RefId)).Rows.Count > 0 Then
                MsgBox("Card Scheme already Exist", MsgBoxStyle.Information)
                txtCardScheme.Focus()
                Exit Sub
            End If

            ' An edited scheme keeps its CardID; a new one takes the id GetMaxID returns for
            ' CardID.
            Dim ID As Integer
            If EditMode = True Then
                ID = RefId
            Else
                ID = obj.GetMaxID("[CardID]", "[tblLoyaltyCard]")
            End If
            ' Val reads the leading number of each box, so "1,000" gives 1 and "abc" gives 0.
            ' TargetPoint is then rounded by CInt, to even on halves, so "7.5" becomes 8 and "6.5"
            ' becomes 6. Both dates lose their time part. The same array serves the UPDATE and the
            ' INSERT.
            Dim Params() As SqlParameter = {New SqlParameter("@CardID", ID), _
                                            New SqlParameter("@CardScheme", CardScheme), _
                                            New SqlParameter("@RewardType", cboRewardType.Text), _
                                            New SqlParameter("@SalesValue", Val(txtSalesValue.Text)), _
                                            New SqlParameter("@TargetPoint", CInt(Val(txtTargetPoint.Text))), _
                                            New SqlParameter("@Discount", Val(txtDiscount.Text)), _
                                            New SqlParameter("@StartDate", dtpStartDate.Value.Date), _
                                            New SqlParameter("@EndDate", dtpEndDate.Value.Date)}
            Dim Rows As Integer
            If EditMode = True Then
                Rows = obj.ExecuteQuery("UPDATE [tblLoyaltyCard] SET [CardScheme]=@CardScheme,[RewardType]=@RewardType,[SalesValue]=@SalesValue,[TargetPoint]=@TargetPoint," & _
                                        "[Discount]=@Discount,[StartDate]=@StartDate,[EndDate]=@EndDate WHERE [CardID]=@CardID", Params)
            Else
                ' A new scheme starts Active, and editing never changes Active.
                Rows = obj.ExecuteQuery("INSERT INTO [tblLoyaltyCard]([CardID],[CardScheme],[RewardType],[SalesValue],[TargetPoint],[Discount],[StartDate],[EndDate],[Active]) " & _
                                        "VALUES(@CardID,@CardScheme,@RewardType,@SalesValue,@TargetPoint,@Discount,@StartDate,@EndDate,'True')", Params)
            End If
            ' When no row was written, the form keeps the typed values and stays in its current
            ' mode.
            If Rows <= 0 Then Exit Sub

            ' NewEntry leaves edit mode and reloads the list, so a new or renamed scheme shows at
            ' once.
            NewEntry()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The list is sorted by scheme name, and each entry carries CardID as the value LoadData
    ''' needs.
    ''' </summary>
    Public Sub LoadList()
        Try
            lstCardScheme.Items.Clear()
            For Each dr As DataRow In obj.GetDataTable("SELECT [CardID],[CardScheme] FROM [tblLoyaltyCard] ORDER BY [CardScheme]", False).Rows
                lstCardScheme.Items.Add(New ValueDescriptionPair(dr("CardID"), dr("CardScheme").ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' RefId 0 makes the duplicate check in Save compare against every scheme whose CardID is not
    ''' 0. A new scheme defaults to run from LoginDate to the end of the financial year.
    ''' </summary>
    Public Sub NewEntry()
        EditMode = False
        RefId = 0
        LoadList()
        txtCardScheme.Text = ""
        cboRewardType.SelectedIndex = 0
        txtSalesValue.Text = ""
        txtTargetPoint.Text = ""
        txtDiscount.Text = ""
        dtpStartDate.Value = LoginDate
        dtpEndDate.Value = FyEndDate
        txtCardScheme.Focus()
    End Sub

    ''' <summary>
    ''' Edit mode is entered only when a row with that CardID exists; otherwise the fields and the
    ''' mode stay as they were. A null date leaves its picker on the value it already showed.
    ''' </summary>
    Public Sub LoadData(ByVal Id As Integer)
        Try
            Dim dt As DataTable = obj.GetDataTable("SELECT [CardScheme],[RewardType],[SalesValue],[TargetPoint],[Discount],[StartDate],[EndDate] FROM [tblLoyaltyCard] WHERE [CardID]=@CardID", False, New SqlParameter("@CardID", Id))
            For Each row As DataRow In dt.Rows
                EditMode = True
                RefId = Id
                txtCardScheme.Text = row("CardScheme").ToString
                cboRewardType.Text = row("RewardType").ToString
                txtSalesValue.Text = row("SalesValue").ToString
                txtTargetPoint.Text = row("TargetPoint").ToString
                txtDiscount.Text = row("Discount").ToString
                If Not IsDBNull(row("StartDate")) Then dtpStartDate.Value = row("StartDate")
                If Not IsDBNull(row("EndDate")) Then dtpEndDate.Value = row("EndDate")
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstCardScheme_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCardScheme.SelectedIndexChanged
        ' With nothing selected there is no CardID to load, so the event is ignored.
        If lstCardScheme.SelectedItem Is Nothing Then Exit Sub
        LoadData(CType(lstCardScheme.SelectedItem, ValueDescriptionPair).Value)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        NewEntry()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmLoyaltyCard_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 goes through the same handler as the Save button, so the permission and field checks
        ' still apply. Escape closes without saving.
        If e.KeyCode = Keys.F2 Then
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmLoyaltyCard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NewEntry()
    End Sub

    Private Sub frmLoyaltyCard_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The window is centred on frmMain, then shifted 7 pixels left and 42 up. For example, a
        ' 1000-wide main window and a 400-wide form give Left = 500 - 200 - 7 = 293. With Option
        ' Strict Off the Double result is rounded into the Integer property.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    ''' <summary>
    ''' Every entry field shares this handler, which passes its key on to SetFocus.
    ''' </summary>
    Private Sub txtCardScheme_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCardScheme.KeyDown, cboRewardType.KeyDown, txtSalesValue.KeyDown, txtTargetPoint.KeyDown, txtDiscount.KeyDown, dtpStartDate.KeyDown, dtpEndDate.KeyDown
        SetFocus(e)
    End Sub
End Class
