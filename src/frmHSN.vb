Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' HSN codes (tblHSN) with their rate slabs (tblHSNDetails). The GST % is the whole tax: IGST on
' an inter-state sale, half as CGST and half as SGST within the state, as the vouchers split it.
' A slab gives another GST % to the rates between its From and To (frmSales.Slab reads it). A
' click on one in the list loads it for editing, New clears the fields.
Public Class frmHSN
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Every query this form runs goes through this helper.
    ''' </summary>
    Dim obj As clsdbConnect = New clsdbConnect("")
    ''' <summary>
    ''' True after LoadData has loaded a code. It chooses UPDATE over INSERT, and the Update
    ''' permission over the Save permission.
    ''' </summary>
    Dim EditMode As Boolean
    ''' <summary>
    ''' Holds the HSNId of the loaded code, or 0 in new mode. The duplicate check also uses it.
    ''' </summary>
    Dim RefId As Integer

    ''' <summary>
    ''' Checks the permission for the mode and refuses an empty or duplicate code. It then writes
    ''' the tblHSN row, replaces that code's slabs from the grid and returns the form to a blank new
    ''' entry.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If EditMode = True Then
                If CheckPermission("HSN", AccessTypes.Update, True) = False Then
                    Exit Sub
                End If
            Else
                If CheckPermission("HSN", AccessTypes.Save, True) = False Then
                    Exit Sub
                End If
            End If
            If txtHSNCode.Text.Trim = "" Then
                MsgBox("Please Enter HSN Code", MsgBoxStyle.Information)
                txtHSNCode.Focus()
                Exit Sub
            End If

            Dim HSNCode As String = txtHSNCode.Text.Trim
            ' A code another row already has is refused, in new and edit mode alike.
            If obj.GetDataTable("SELECT [HSNId] FROM [tblHSN] WHERE [HSNCode]=@HSNCode AND [HSNId]<>@HSNId", False, _
                                New SqlParameter("@HSNCode", HSNCode), New SqlParameter("@HSNId", RefId)).Rows.Count > 0 Then
                MsgBox("HSN Code already Exist", MsgBoxStyle.Information)
                txtHSNCode.Focus()
                Exit Sub
            End If

            ' Commits the cell being edited, so a value still being typed is read by the slab loop
            ' below.
            dgv.EndEdit()
            ' Val takes the leading number of the text, so a blank GST % is saved as 0.
            Dim GST As Double = Val(txtGSTPer.Text)
            Dim ID As Integer
            If EditMode = True Then
                ID = RefId
            Else
                ' A new code takes its id from GetMaxID on tblHSN.
                ID = obj.GetMaxID("[HSNId]", "[tblHSN]")
            End If
            ' The single GST % fills IGSTPer whole and CGSTPer and SGSTPer as halves: 18 gives 18,
            ' 9 and 9. The same array serves both UPDATE and INSERT.
            Dim Params() As SqlParameter = {New SqlParameter("@HSNId", ID), _
                                            New SqlParameter("@HSNCode", HSNCode), _
                                            New SqlParameter("@Description", txtDescription.Text.Trim), _
                                            New SqlParameter("@GSTPer", GST), _
                                            New SqlParameter("@HalfPer", GST / 2), _
                                            New SqlParameter("@CessPer", Val(txtCessPer.Text))}
            Dim Rows As Integer
            If EditMode = True Then
                Rows = obj.ExecuteQuery("UPDATE [tblHSN] SET [HSNCode]=@HSNCode,[Description]=@Description,[GSTPer]=@GSTPer,[IGSTPer]=@GSTPer," & _
                                        "[SGSTPer]=@HalfPer,[CGSTPer]=@HalfPer,[CessPer]=@CessPer WHERE [HSNId]=@HSNId", Params)
            Else
                ' New codes are written as Active.
                Rows = obj.ExecuteQuery("INSERT INTO [tblHSN]([HSNId],[HSNCode],[Description],[GSTPer],[IGSTPer],[SGSTPer],[CGSTPer],[CessPer],[Active]) " & _
                                        "VALUES(@HSNId,@HSNCode,@Description,@GSTPer,@GSTPer,@HalfPer,@HalfPer,@CessPer,'True')", Params)
            End If
            ' A result of 0 or less from ExecuteQuery stops the save here, before the slabs are
            ' touched and with the fields left as typed.
            If Rows <= 0 Then Exit Sub

            ' The slabs are written again as the grid holds them; a blank row is left out.
            obj.ExecuteQuery("DELETE FROM [tblHSNDetails] WHERE [HSNId]=@HSNId", New SqlParameter("@HSNId", ID))
            ' SlabId counts only the rows that are saved, so slabs are numbered 1, 2, 3 in grid
            ' order with no gap where a blank row was skipped.
            Dim SlabId As Integer = 0
            For Each r As DataGridViewRow In dgv.Rows
                ' The grid's empty entry row at the bottom is not a slab.
                If r.IsNewRow Then Continue For
                ' A row is skipped only when all three cells are empty; appending "" turns a
                ' Nothing cell into an empty string. A row with only some cells filled is saved,
                ' with 0 in the empty ones.
                If (r.Cells(colFrom.Index).Value & "") = "" And (r.Cells(colTo.Index).Value & "") = "" And (r.Cells(colGSTPer.Index).Value & "") = "" Then Continue For
                SlabId = SlabId + 1
                ' As with the code itself, the slab's GST % goes into IGST whole and into CGST and
                ' SGST halved: 12 gives 12, 6 and 6.
                Dim SlabGST As Double = Val(r.Cells(colGSTPer.Index).Value & "")
                obj.ExecuteQuery("INSERT INTO [tblHSNDetails]([HSNId],[SlabId],[From],[To],[IGST],[CGST],[SGST]) VALUES(@HSNId,@SlabId,@From,@To,@IGST,@Half,@Half)", _
                                 New SqlParameter("@HSNId", ID), _
                                 New SqlParameter("@SlabId", SlabId), _
                                 New SqlParameter("@From", Val(r.Cells(colFrom.Index).Value & "")), _
                                 New SqlParameter("@To", Val(r.Cells(colTo.Index).Value & "")), _
                                 New SqlParameter("@IGST", SlabGST), _
                                 New SqlParameter("@Half", SlabGST / 2))
            Next

            ' Reloads the list so a new or renamed code shows, and leaves edit mode.
            NewEntry()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Fills lstHSN with every code in code order; each item carries its HSNId for LoadData.
    ''' </summary>
    Public Sub LoadList()
        Try
            lstHSN.Items.Clear()
            For Each dr As DataRow In obj.GetDataTable("SELECT [HSNId],[HSNCode] FROM [tblHSN] ORDER BY [HSNCode]", False).Rows
                lstHSN.Items.Add(New ValueDescriptionPair(dr("HSNId"), dr("HSNCode").ToString))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns to new mode: RefId 0, a fresh list, empty fields and no slab rows.
    ''' </summary>
    Public Sub NewEntry()
        EditMode = False
        RefId = 0
        LoadList()
        txtHSNCode.Text = ""
        txtDescription.Text = ""
        txtGSTPer.Text = ""
        txtCessPer.Text = ""
        dgv.Rows.Clear()
        txtHSNCode.Focus()
    End Sub

    ''' <summary>
    ''' Loads the code's fields and its slabs into the form and switches to edit mode for that id.
    ''' When no row has that id, nothing changes, mode included.
    ''' </summary>
    Public Sub LoadData(ByVal Id As Integer)
        Try
            Dim dt As DataTable = obj.GetDataTable("SELECT [HSNCode],[Description],[GSTPer],[CessPer] FROM [tblHSN] WHERE [HSNId]=@HSNId", False, New SqlParameter("@HSNId", Id))
            For Each row As DataRow In dt.Rows
                EditMode = True
                RefId = Id
                txtHSNCode.Text = row("HSNCode").ToString
                txtDescription.Text = row("Description").ToString
                txtGSTPer.Text = row("GSTPer").ToString
                txtCessPer.Text = row("CessPer").ToString
                dgv.Rows.Clear()
                ' Slabs come back in SlabId order, the order they were saved in. Only the IGST
                ' column is read, since it holds the slab's full GST %.
                For Each dr As DataRow In obj.GetDataTable("SELECT [From],[To],[IGST] FROM [tblHSNDetails] WHERE [HSNId]=@HSNId ORDER BY [SlabId]", False, New SqlParameter("@HSNId", Id)).Rows
                    dgv.Rows.Add(dr("From").ToString, dr("To").ToString, dr("IGST").ToString)
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstHSN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstHSN.SelectedIndexChanged
        ' Clearing the list in LoadList can leave no item selected; that change is ignored here.
        If lstHSN.SelectedItem Is Nothing Then Exit Sub
        LoadData(CType(lstHSN.SelectedItem, ValueDescriptionPair).Value)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        NewEntry()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmHSN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' Handled, so the grid does not also take F2 to start editing a cell.
            e.Handled = True
            ' F2 saves through the same path as the Save button, with the same permission and
            ' duplicate checks.
            btnSave_Click(sender, e)
        End If
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmHSN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every opening starts in new mode with the list filled.
        NewEntry()
    End Sub

    Private Sub frmHSN_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the form on frmMain with the 7 and 42 offsets the report forms use.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    ''' <summary>
    ''' The four entry boxes share this handler, and each passes its key event to SetFocus.
    ''' </summary>
    Private Sub txtHSNCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHSNCode.KeyDown, txtDescription.KeyDown, txtGSTPer.KeyDown, txtCessPer.KeyDown
        SetFocus(e)
    End Sub
End Class
