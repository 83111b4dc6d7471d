Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Globalization

' Manufacturer discounts of one ledger (tblMnfDiscount), opened from frmParty's lblMnf link:
' one row per manufacturer (tblMnf) with the ledger's discount %, which frmSales reads when
' GMnfDiscount is on. Save replaces the ledger's rows; a row of 0 % is left out.
Public Class frmMnfCustomerDiscount
    Inherits System.Windows.Forms.Form
    Dim obj As New clsdbConnect("")
    Dim LedgerId As Integer
    Dim LedgerName As String = ""

    ''' <summary>
    ''' Must be called before the form loads, because Load reads the ledger id.
    ''' </summary>
    Public Sub LoadWindow(ByVal _LedgerId As Integer, ByVal _LedgerName As String)
        LedgerId = _LedgerId
        LedgerName = _LedgerName
        lblLedgerName.Text = _LedgerName
    End Sub

    Private Sub frmMnfCustomerDiscount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            lblLedgerName.Text = LedgerName
            Dim dt As DataTable = obj.GetDataTable("SELECT m.[MnfID],m.[Mnf],d.[DisPer] FROM [tblMnf] m LEFT JOIN [tblMnfDiscount] d ON d.[MnfID]=m.[MnfID] AND d.[LID]=@LID ORDER BY m.[MnfID]", False, _
                                                   New SqlParameter("@LID", LedgerId))
            grd.Rows.Clear()
            For Each row As DataRow In dt.Rows
                Dim DisPer As Double = 0
                If Not IsDBNull(row("DisPer")) Then DisPer = CDbl(row("DisPer"))
                grd.Rows.Add(row("MnfID").ToString, row("Mnf").ToString, DisPer.ToString("0.00", CultureInfo.InvariantCulture))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If CheckPermission("Customer", AccessTypes.Update, True) = False Then
                Exit Sub
            End If
            ' A party that is not saved yet has no ledger id to hang the discounts on.
            If LedgerId <= 0 Then
                MsgBox("Please Save the Party first", MsgBoxStyle.Information)
                Exit Sub
            End If
            grd.EndEdit()
            obj.ExecuteQuery("DELETE FROM [tblMnfDiscount] WHERE [LID]=@LID", New SqlParameter("@LID", LedgerId))
            For Each r As DataGridViewRow In grd.Rows
                Dim DisPer As Double = Val(r.Cells(colDisPer.Index).Value & "")
                If DisPer <> 0 Then
                    obj.ExecuteQuery("INSERT INTO [tblMnfDiscount]([MnfID],[LID],[DisPer]) VALUES(@MnfID,@LID,@DisPer)", _
                                     New SqlParameter("@MnfID", CInt(Val(r.Cells(colMnfID.Index).Value & ""))), _
                                     New SqlParameter("@LID", LedgerId), _
                                     New SqlParameter("@DisPer", DisPer))
                End If
            Next
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmMnfCustomerDiscount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' Handled, so the grid does not also take F2 to start editing a cell.
            e.Handled = True
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmMnfCustomerDiscount_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    ' A discount cell takes digits, one point and the editing keys only.
    Private Sub grd_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles grd.EditingControlShowing
        RemoveHandler e.Control.KeyPress, AddressOf DisPer_KeyPress
        If grd.CurrentCell IsNot Nothing AndAlso grd.CurrentCell.ColumnIndex = colDisPer.Index Then
            AddHandler e.Control.KeyPress, AddressOf DisPer_KeyPress
        End If
    End Sub

    Private Sub DisPer_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If Char.IsControl(e.KeyChar) Or Char.IsDigit(e.KeyChar) Then Exit Sub
        If e.KeyChar = "."c AndAlso Not CType(sender, Control).Text.Contains(".") Then Exit Sub
        e.Handled = True
    End Sub
End Class
