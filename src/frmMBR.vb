' Shows stock for manufacturing ('MNF') batches that match a typed batch code, and lets the user
' flag rows as deactivated. Typing in txtBatch rebuilds the grid from a grouped stock query.
' btnSave, which F2 also runs, writes a flag to the stock history behind each ticked row. The grid
' keeps a header at row 0 and one blank row at the bottom, so data sits in rows 1 to Rows-2. The
' negative-stock checkbox mirrors a global setting and saves each change.
Imports FlexCell

Public Class frmMBR
    Private obj As New clsdbConnect("")
    ''' <summary>
    ''' Grid column indexes used by SetWndow and btnSave. txtBatch_TextChanged writes columns 0 to 5
    ''' by literal number in this same order, so any reordering here must be matched there.
    ''' </summary>
    Public Const SNo As Integer = 0
    Public Const ICo As Integer = 1
    Public Const INa As Integer = 2
    Public Const BCo As Integer = 3
    Public Const MRP As Integer = 4
    Public Const SOH As Integer = 5
    Public Const Act As Integer = 6

    Private Sub frmMBR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetWndow()
    End Sub
    Public Sub SetWndow()
        With grd
            .Cell(0, SNo).Text = "SlNo"
            .Cell(0, ICo).Text = "Item Code"
            .Cell(0, INa).Text = "Item Name"
            .Cell(0, BCo).Text = "BatchCode"
            .Cell(0, MRP).Text = "MRP"
            .Cell(0, SOH).Text = "SOH"
            .Cell(0, Act).Text = "DeActivate"

            .Column(ICo).Width = 200
            .Column(INa).Width = 150
            .Column(BCo).Width = 120
            .Column(Act).CellType = FlexCell.CellTypeEnum.CheckBox
            .Column(MRP).Alignment = FlexCell.AlignmentEnum.GeneralRight
            .Column(Act).Alignment = FlexCell.AlignmentEnum.GeneralRight
            .Column(SOH).Alignment = FlexCell.AlignmentEnum.GeneralRight


            ' Locking these five columns leaves the Deactivate checkbox as the only column the
            ' user can edit.
            .Column(ICo).Locked = True
            .Column(INa).Locked = True
            .Column(BCo).Locked = True
            .Column(MRP).Locked = True
            .Column(SOH).Locked = True

        End With
        grd.Rows = 2
        ' If this changes Checked, CheckedChanged fires and saves the same value back through
        ' SetSettings.
        chkShowNegativeStock.Checked = GShowMBRNegativeStock
    End Sub

    Private Sub txtBatch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBatch.TextChanged
        Dim strSQL As String
        Dim dt As DataTable
        ' Going to one row and back to two clears old results but keeps the header and a blank row
        ' to fill.
        grd.Rows = 1
        grd.Rows = 2
        If txtBatch.Text.Trim = "" Then Exit Sub
        ' Stock on hand is SUM(QtyIN) minus SUM(QtyOut) per item, batch and MRP, so one batch
        ' carrying two MRPs gives two rows. Single quotes in the typed batch are doubled to keep
        ' the literal intact.
        strSQL = "SELECT DISTINCT [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]," & _
                 "[tblStockHistory].[BatchCode],[tblStockHistory].[MRP],(SUM([QtyIN])-SUM([QtyOut]))" & _
                 " AS [SOH]  FROM [tblStockHistory],[tblItemMaster] WHERE" & _
                 " [tblStockHistory].[ItemID]=[tblItemMaster].[ItemID] AND" & _
                 " [tblStockHistory].[BatchCode]='" & txtBatch.Text.Replace("'", "''") & "' AND" & _
                 " [tblStockHistory].[BatchType]='MNF'" & _
                 " GROUP BY [tblItemMaster].[ItemCode],[tblItemMaster].[ItemName]," & _
                 "[tblStockHistory].[BatchCode],[tblStockHistory].[MRP]"
        dt = obj.GetDataTable(strSQL, False)
        ' Local serial counter; inside this method it hides the SNo column constant.
        Dim SNo As Integer = 1
        For Each DR As DataRow In dt.Rows
            With grd
                .Cell(grd.Rows - 1, 0).Text = SNo
                .Cell(grd.Rows - 1, 1).Text = DR("ItemCode").ToString
                .Cell(grd.Rows - 1, 2).Text = DR("ItemName").ToString
                .Cell(grd.Rows - 1, 3).Text = DR("BatchCode").ToString
                .Cell(grd.Rows - 1, 4).Text = DR("MRP").ToString
                .Cell(grd.Rows - 1, 5).Text = DR("SOH").ToString
                ' Each result fills the trailing blank row, then a new blank row is added. For
                ' example, three results leave Rows = 5, with data in rows 1 to 3 and row 4 blank.
                grd.Rows = grd.Rows + 1
            End With
            SNo += 1
        Next
    End Sub

    Private Sub frmMBR_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 7
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub
    Private Sub frmMBR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strSQL As String

        Try
            strSQL = ""
            ' Stops at Rows-2 to skip the trailing blank row; with Rows = 5, rows 1 to 3 are
            ' checked.
            For i As Integer = 1 To grd.Rows - 2
                ' A ticked checkbox reads "1". Each ticked row runs its own UPDATE, so an
                ' exception ends the loop and later ticked rows are not written.
                If grd.Cell(i, Act).Text = "1" Then
                    ' Matches on item, batch code, MRP and the 'MNF' batch type, so only this
                    ' row's stock is marked.
                    strSQL = "UPDATE [tblStockHistory] SET" & _
                             " [deActMBR] ='" & True & "'" & _
                             " WHERE [BatchCode]='" & grd.Cell(i, BCo).Text.Replace("'", "''") & "'" & _
                             " AND [MRP]=" & grd.Cell(i, MRP).Text & _
                             " AND [BatchType]='MNF'" & _
                             " AND [ItemID] IN (SELECT [ItemID] FROM [tblItemMaster] WHERE [ItemCode]='" & _
                             grd.Cell(i, ICo).Text.Replace("'", "''") & "')"
                    ' True concatenates as the text "True", so the flag is stored as 'True'. MRP
                    ' goes in unquoted, taken straight from the grid cell's text.
                    obj.ExecuteQuery(strSQL)
                End If
            Next
            ' Shown even when no row was ticked.
            MsgBox("Updated")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub chkShowNegativeStock_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowNegativeStock.CheckedChanged
        Dim KeyName As String = "ShowMBRNegativeStock"
        Dim KeyValue As String = chkShowNegativeStock.Checked.ToString
        ' The global changes before the database write, so the new value holds in memory even if
        ' SetSettings fails.
        mdlMain.GShowMBRNegativeStock = chkShowNegativeStock.Checked
        SetSettings(KeyName, KeyValue)
    End Sub
    Public Sub SetSettings(ByVal KeyName As String, ByVal KeyValue As String)
        Try
            ' Deleting by key alone removes this setting for every SystemName. One row tagged with
            ' this machine's name from GetSystemName is then inserted, using the ID returned by
            ' GetMaxID.
            obj.ExecuteQuery("DELETE FROM [tblSettings] WHERE [KeyName]='" & Replace(KeyName, "'", "''") & "'")
            Dim ID As Integer = obj.GetMaxID("[ID]", "[tblSettings]")
            obj.ExecuteQuery("INSERT INTO [tblSettings]([ID],[KeyName],[KeyValue],[SystemName])" & _
                             " VALUES('" & ID & "','" & Replace(KeyName, "'", "''") & "','" & Replace(KeyValue, "'", "''") & "'," & _
                             "'" & GetSystemName() & "')")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
