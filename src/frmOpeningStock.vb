Imports System.Data.SqlClient

''' <summary>
''' Opening stock: the items, batches and quantities on hand at the start of the financial year.
''' A voucher is the tblStockHistory QtyIN rows of its voucher type dated FyStartDate, with RefId
''' as its number; a batch code not yet in tblBatch for the item gets its tblBatch row.
''' </summary>
Public Class frmOpeningStock
    ''' <summary>
    ''' Column indexes of grd, used by every Cell and Column call in this form: IId is the hidden
    ''' column holding the item's ItemID, INa and Amt are locked, and Amt holds Qty times P.Rate.
    ''' </summary>
    Public Const SNo As Integer = 0
    Public Const IId As Integer = 1
    Public Const ICo As Integer = 2
    Public Const INa As Integer = 3
    Public Const BCo As Integer = 4
    Public Const EXD As Integer = 5
    Public Const Qty As Integer = 6
    Public Const PRat As Integer = 7
    Public Const SRat As Integer = 8
    Public Const MRP As Integer = 9
    Public Const Amt As Integer = 10

    ''' <summary>
    ''' Database helper for every query here. VchType, RefId and EditMode are set by LoadWindow
    ''' before the form loads, and VchTypeID is read in the Load event; the save reads all of them.
    ''' </summary>
    Dim obj As New clsdbConnect("")
    Dim VchType, ParentVoucher As String
    Dim EditMode As Boolean
    Dim RefId, VchTypeID As Integer

    ''' <summary>Call this before showing the form, as frmMain's Transactions menu does.</summary>
    Public Sub LoadWindow(ByVal _VchType As String, ByVal _ParentVoucher As String, ByVal _EditMode As Boolean, ByVal _RefId As Integer)
        ' The Load event reads VchType and, when EditMode is True, RefId, so this must run before
        ' the form is shown.
        VchType = _VchType : ParentVoucher = _ParentVoucher : EditMode = _EditMode : RefId = _RefId
    End Sub

    Private Sub frmOpeningStock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim CostCenter As String = ""
            ' If several rows match, the last one wins. If none match, VchTypeID stays 0 and the
            ' caption and default cost center are left unset.
            Dim dt As DataTable = obj.GetDataTable("SELECT [VchTypeId],[VoucherName],[CostCenter] FROM [tblVchType] WHERE [VchType]=@VchType", False, New SqlParameter("@VchType", VchType))
            For Each r As DataRow In dt.Rows
                VchTypeID = Val(r("VchTypeId").ToString)
                Me.Text = r("VoucherName").ToString
                CostCenter = r("CostCenter").ToString
            Next
            ' The combo is filled with the active cost centers, and then its text is set to the
            ' voucher type's own cost center name as the default.
            FillItemData(cboCostCenter, "SELECT [CostCenterID],[CostCenter] FROM [tblCostCenter] WHERE [Active]='True' ORDER BY [CostCenterID]", True)
            cboCostCenter.Text = CostCenter
            ' Row 0 is the header. The 11 columns, 0 to 10, line up with the constants above.
            With grd
                .Cols = 11
                .Rows = 1
                .Cell(0, SNo).Text = "SlNo"
                .Cell(0, ICo).Text = "Item Code"
                .Cell(0, INa).Text = "Item Name"
                .Cell(0, BCo).Text = "Batch Code"
                .Cell(0, EXD).Text = "Expiry"
                .Cell(0, Qty).Text = "Qty"
                .Cell(0, PRat).Text = "P.Rate"
                .Cell(0, SRat).Text = "S.Rate"
                .Cell(0, MRP).Text = "MRP"
                .Cell(0, Amt).Text = "Amount"
                .Column(SNo).Width = 40
                .Column(IId).Visible = False
                .Column(ICo).Width = 100
                .Column(INa).Width = 220
                .Column(BCo).Width = 100
                ' The same BarCode flag also makes a batch code required on save and turns on the
                ' tblBatch lookup.
                .Column(BCo).Visible = BarCode
                .Column(EXD).Width = 95
                .Column(EXD).CellType = FlexCell.CellTypeEnum.Calendar
                .Column(INa).Locked = True
                .Column(Amt).Locked = True
                ' Columns 6 to 10 (Qty, P.Rate, S.Rate, MRP, Amount) all get the same numeric,
                ' right-aligned layout.
                For c As Integer = Qty To Amt
                    .Column(c).Width = 70
                    .Column(c).Alignment = FlexCell.AlignmentEnum.RightCenter
                    .Column(c).Mask = FlexCell.MaskEnum.Numeric
                Next
            End With
            ' NewEntry sets the date, voucher number and blank entry row first. In edit mode,
            ' LoadData then replaces the number and the rows.
            NewEntry()
            If EditMode = True Then LoadData()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub NewEntry()
        ' Going to one row drops every item row. Going to two then leaves the header plus one
        ' blank entry row, numbered 1.
        grd.Rows = 1
        grd.Rows = 2
        grd.Cell(1, SNo).Text = 1
        dtpDate.Value = FyStartDate
        ' Only shown to the user; a new voucher's number is fetched again from GetVchID when it is
        ' saved.
        txtVchNo.Text = obj.GetVchID("[RefId]", "[tblStockHistory]", VchType)
        lblTotal.Text = Val(0).ToString(FixCFormat)
    End Sub

    ' The voucher RefId back in the grid, for an opener that passes EditMode.
    Private Sub LoadData()
        ' The LEFT JOIN keeps stock rows whose item is gone, with an empty code. Ordering by
        ' StockHisId brings rows back in grid order, because the save gives them ascending ids in
        ' that order.
        Dim dt As DataTable = obj.GetDataTable("SELECT h.[ItemID],i.[ItemCode],h.[BatchCode],h.[ExpDate],h.[QtyIN],h.[PRate],h.[SRate],h.[MRP],h.[CostCenterId] FROM [tblStockHistory] h LEFT JOIN [tblItemMaster] i ON i.[ItemID]=h.[ItemID] WHERE h.[VchType]=@VchType AND h.[RefId]=@RefId ORDER BY h.[StockHisId]", False, _
                                               New SqlParameter("@VchType", VchType), New SqlParameter("@RefId", RefId))
        txtVchNo.Text = RefId
        ' The grid gets one row for the header, one per stored row and one blank entry row. For
        ' example, 3 stored rows give 5 grid rows: items in rows 1 to 3 and the blank row at 4.
        grd.Rows = dt.Rows.Count + 2
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim r As DataRow = dt.Rows(i)
            grd.Cell(i + 1, ICo).Text = r("ItemCode").ToString
            grd.Cell(i + 1, BCo).Text = r("BatchCode").ToString
            ' A NULL expiry leaves the cell empty, and the save turns an empty cell back into
            ' NULL.
            If Not IsDBNull(r("ExpDate")) Then grd.Cell(i + 1, EXD).Text = CDate(r("ExpDate")).ToShortDateString
            grd.Cell(i + 1, Qty).Text = r("QtyIN").ToString
            grd.Cell(i + 1, PRat).Text = r("PRate").ToString
            grd.Cell(i + 1, SRat).Text = r("SRate").ToString
            grd.Cell(i + 1, MRP).Text = r("MRP").ToString
            ' The save writes one CostCenterId for every row of a voucher, so each row selects the
            ' same combo entry.
            For Each c As Object In cboCostCenter.Items
                If CType(c, ValueDescriptionPair).Value = r("CostCenterId").ToString Then cboCostCenter.SelectedItem = c
            Next
        Next
    End Sub

    Private Sub grd_CellChange(ByVal sender As Object, ByVal e As FlexCell.Grid.CellChangeEventArgs) Handles grd.CellChange
        ' Typing an item code looks the item up and fills its hidden id, name and rates.
        If e.Col = ICo Then ItemLoad(e.Row)
        If e.Col = Qty Or e.Col = PRat Then
            ' Amount is Qty times P.Rate, rounded to GCurrencyRound places. For example, Qty 12 at
            ' 4.255 gives 51.06 when GCurrencyRound is 2. The footer total is then summed over
            ' every row; the blank row's empty Amount counts as 0.
            grd.Cell(e.Row, Amt).Text = Math.Round(Val(grd.Cell(e.Row, Qty).Text) * Val(grd.Cell(e.Row, PRat).Text), GCurrencyRound).ToString(FixCFormat)
            Dim Total As Double = 0
            For i As Integer = 1 To grd.Rows - 1
                Total = Total + Val(grd.Cell(i, Amt).Text)
            Next
            lblTotal.Text = Total.ToString(FixCFormat)
        End If
    End Sub

    ' The item whose code was typed in the row, with its rates; the row after it is the new blank row.
    Private Sub ItemLoad(ByVal Row As Integer)
        ' Only active items match, and the typed code is trimmed first.
        Dim dt As DataTable = obj.GetDataTable("SELECT [ItemID],[ItemName],[PRate],[SRate],[MRP] FROM [tblItemMaster] WHERE [ItemCode]=@ItemCode AND [Active]='True'", False, New SqlParameter("@ItemCode", grd.Cell(Row, ICo).Text.Trim))
        ' An unknown code clears the id and name, so the save's IId check rejects that row. The
        ' rates already in the row are kept.
        If dt.Rows.Count = 0 Then
            grd.Cell(Row, IId).Text = ""
            grd.Cell(Row, INa).Text = ""
            Exit Sub
        End If
        grd.Cell(Row, IId).Text = dt.Rows(0)("ItemID").ToString
        grd.Cell(Row, INa).Text = dt.Rows(0)("ItemName").ToString
        ' Val turns a blank rate into 0.
        grd.Cell(Row, PRat).Text = Val(dt.Rows(0)("PRate").ToString)
        grd.Cell(Row, SRat).Text = Val(dt.Rows(0)("SRate").ToString)
        grd.Cell(Row, MRP).Text = Val(dt.Rows(0)("MRP").ToString)
        ' Only when the blank last row gets an item is a new blank row added, numbered by its
        ' index. Changing an earlier row does not grow the grid.
        If Row = grd.Rows - 1 Then
            grd.Rows = grd.Rows + 1
            grd.Cell(grd.Rows - 1, SNo).Text = grd.Rows - 1
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' An edit needs the Update right and a new voucher needs Save; if CheckPermission
            ' returns False, nothing happens.
            If CheckPermission(VchType, IIf(EditMode, AccessTypes.Update, AccessTypes.Save), True) = False Then Exit Sub
            ' Item rows run from 1 to Rows-2; the last row is the blank entry row.
            If grd.Rows < 3 Then
                MsgBox("Please enter items to save", MsgBoxStyle.Information)
                Exit Sub
            End If
            ' Every row is checked before anything is written. The first bad row stops the save
            ' with its message.
            For i As Integer = 1 To grd.Rows - 2
                If Val(grd.Cell(i, IId).Text) = 0 Then
                    MsgBox("Select Items Propertly")
                    Exit Sub
                End If
                If BarCode = True And grd.Cell(i, BCo).Text.Trim = "" Then
                    MsgBox("You should enter Batch Code")
                    Exit Sub
                End If
                If Val(grd.Cell(i, Qty).Text) = 0 Then
                    MsgBox("Qty should be greater than zero")
                    Exit Sub
                End If
            Next
            Me.Cursor = Cursors.WaitCursor
            ' An edit keeps its RefId. A new voucher takes its number from GetVchID now, not from
            ' txtVchNo.
            Dim VchNo As Integer = If(EditMode, RefId, obj.GetVchID("[RefId]", "[tblStockHistory]", VchType))
            ' Every row of the voucher is saved with this one cost center.
            Dim CCId As Integer = Val(CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value)
            ' Both ids are used for the first row or the first new batch, and are then increased
            ' by one per insert.
            Dim StkHisId As Integer = obj.GetMaxID("[StockHisId]", "[tblStockHistory]")
            Dim NewBatchId As Integer = obj.GetMaxID("[BatchId]", "[tblBatch]")
            ' Any failure inside rolls back Trans and rethrows. The outer handler shows the
            ' message and leaves the grid as it was, so the user can try again.
            Trans = cn.BeginTransaction
            Try
                ' An edit replaces the voucher: its old rows are deleted and every grid row is
                ' inserted again under the same RefId. tblBatch rows are left as they are.
                If EditMode = True Then obj.ExecuteQuery("DELETE FROM [tblStockHistory] WHERE [VchType]=@VchType AND [RefId]=@RefId", New SqlParameter("@VchType", VchType), New SqlParameter("@RefId", RefId))
                For i As Integer = 1 To grd.Rows - 2
                    ' Text that is not a date is stored as a NULL expiry.
                    Dim ExpDate As Object = If(IsDate(grd.Cell(i, EXD).Text), CType(CDate(grd.Cell(i, EXD).Text), Object), DBNull.Value)
                    Dim BatchId As Integer = 0
                    Dim BatchType As String = ""
                    ' A stock row counts in sales units by its batch's pack; a new batch takes its item's.
                    Dim Pack As Double = Val(obj.GetDataTable("SELECT [CRatio] FROM [tblItemMaster] WHERE [ItemID]=@ItemID", False, New SqlParameter("@ItemID", Val(grd.Cell(i, IId).Text))).Rows(0)("CRatio").ToString)
                    ' Without BarCode, each row is stored with BatchId 0 and an empty BatchType.
                    If BarCode = True Then
                        Dim b As DataTable = obj.GetDataTable("SELECT [BatchId],[BatchType],[CRatio] FROM [tblBatch] WHERE [BatchCode]=@BatchCode AND [ItemID]=@ItemID", False, _
                                                              New SqlParameter("@BatchCode", grd.Cell(i, BCo).Text.Trim), New SqlParameter("@ItemID", Val(grd.Cell(i, IId).Text)))
                        ' An existing batch of this item and code supplies its id and type, and
                        ' its CRatio replaces the item's pack.
                        If b.Rows.Count > 0 Then
                            BatchId = b.Rows(0)("BatchId")
                            BatchType = b.Rows(0)("BatchType").ToString
                            Pack = Val(b.Rows(0)("CRatio").ToString)
                        Else
                            ' New batches take consecutive ids, so two new batches in one voucher
                            ' do not collide. They are typed "MB".
                            BatchId = NewBatchId
                            BatchType = "MB"
                            NewBatchId = NewBatchId + 1
                            ' CRate is set to the purchase rate, and SURate and SUMRP are per
                            ' unit, divided by the pack. For example, an S.Rate of 120 with Pack
                            ' 12 gives 10.
                            obj.ExecuteQuery("INSERT INTO [tblBatch]([BatchId],[BatchType],[BatchCode],[ItemID],[ItemCode],[ItemName],[PRate],[CRate],[SRate],[MRP],[ExpDate],[Active],[CRatio],[SURate],[SUMRP]) VALUES(@BatchId,@BatchType,@BatchCode,@ItemID,@ItemCode,@ItemName,@PRate,@PRate,@SRate,@MRP,@ExpDate,'True',@Pack,@SRate/@Pack,@MRP/@Pack)", _
                                             New SqlParameter("@BatchId", BatchId), New SqlParameter("@BatchType", BatchType), New SqlParameter("@BatchCode", grd.Cell(i, BCo).Text.Trim), _
                                             New SqlParameter("@ItemID", Val(grd.Cell(i, IId).Text)), New SqlParameter("@ItemCode", grd.Cell(i, ICo).Text.Trim), New SqlParameter("@ItemName", grd.Cell(i, INa).Text), _
                                             New SqlParameter("@PRate", Val(grd.Cell(i, PRat).Text)), New SqlParameter("@SRate", Val(grd.Cell(i, SRat).Text)), New SqlParameter("@MRP", Val(grd.Cell(i, MRP).Text)), New SqlParameter("@ExpDate", ExpDate), New SqlParameter("@Pack", Pack))
                        End If
                    End If
                    ' QtyIN is the grid quantity and QtyOut is 0, CRate repeats P.Rate, and PValue
                    ' is the row's Amount cell.
                    obj.ExecuteQuery("INSERT INTO [tblStockHistory]([StockHisId],[VchTypeID],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[ExpDate],[QtyIN],[QtyOut],[PRate],[SRate],[CRate],[MRP],[CostCenterId],[PValue],[Pack]) " & _
                                     "VALUES(@StockHisId,@VchTypeID,@VchType,@ParentVoucher,@VchDate,@RefId,@ItemID,@BatchId,@BatchType,@BatchCode,@ExpDate,@Qty,0,@PRate,@SRate,@PRate,@MRP,@CostCenterId,@PValue,@Pack)", _
                                     New SqlParameter("@StockHisId", StkHisId), New SqlParameter("@VchTypeID", VchTypeID), New SqlParameter("@VchType", VchType), New SqlParameter("@ParentVoucher", ParentVoucher), _
                                     New SqlParameter("@VchDate", dtpDate.Value.Date), New SqlParameter("@RefId", VchNo), New SqlParameter("@ItemID", Val(grd.Cell(i, IId).Text)), _
                                     New SqlParameter("@BatchId", BatchId), New SqlParameter("@BatchType", BatchType), New SqlParameter("@BatchCode", grd.Cell(i, BCo).Text.Trim), New SqlParameter("@ExpDate", ExpDate), _
                                     New SqlParameter("@Qty", Val(grd.Cell(i, Qty).Text)), New SqlParameter("@PRate", Val(grd.Cell(i, PRat).Text)), New SqlParameter("@SRate", Val(grd.Cell(i, SRat).Text)), _
                                     New SqlParameter("@MRP", Val(grd.Cell(i, MRP).Text)), New SqlParameter("@CostCenterId", CCId), New SqlParameter("@PValue", Val(grd.Cell(i, Amt).Text)), New SqlParameter("@Pack", Pack))
                    StkHisId = StkHisId + 1
                Next
                Trans.Commit()
            Catch
                Trans.Rollback()
                Throw
            End Try
            ' The log entry is written only after the commit, with the voucher number, the date
            ' text and the footer total.
            obj.Log(IIf(EditMode, "EDIT", "CREATE"), VchType & " VchNo : " & VchNo & ",Date :" & dtpDate.Text & " Amount : " & lblTotal.Text)
            ' Clearing EditMode makes the next save from this window a new voucher, on the fresh
            ' grid that NewEntry sets up.
            EditMode = False
            NewEntry()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmOpeningStock_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 runs the same save, checks included, as the button does.
        If e.KeyCode = Keys.F2 Then btnSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmOpeningStock_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Centres the window over frmMain, with small fixed offsets.
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 10
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub
End Class
