' Holds supporting code for the purchase voucher form. It loads imported invoice lines into the
' grid, folds duplicate batch rows together, and creates missing ledger, item, HSN, category and
' manufacturer records before those rows are used. It also checks a supplier's credit limit and
' credit days, and recomputes the bill total from the round-off, discount and expense boxes. Every
' database lookup and insert goes through obj and is built as SQL text, with EscSql applied to
' each quoted value. The grid row an import fills is always the last row, the blank entry row, and
' a new blank row is then added below it.
Imports Trader.mdlMain
Imports System.Data.SqlClient
Imports System.Math
Imports FlexCell
Imports System.Drawing.Printing
Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form
#Region "Variable Declaration"
    'Common declarations

#End Region
#Region "Supporting Functions"
    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, for example
    ''' O'Neil becomes O''Neil. Nothing becomes an empty string.
    ''' </summary>
    Private Function EscSql(ByVal Value As String) As String
        If Value Is Nothing Then Return ""
        Return Value.Replace("'", "''")
    End Function
    ''' <summary>
    ''' Fills the grid's current last row from one imported invoice line. LedgerLoad runs first for
    ''' the supplier. The value from GetMaxID for tblItemMaster is placed in column 1, the same call
    ''' the create methods use to number new items.
    ''' </summary>
    Public Sub ImpInvDetails(ByVal SID As Integer, ByVal SNa As String, ByVal ItemCode As String, ByVal ItemName As String, ByVal BatchCode As String, ByVal ExpDate As String, ByVal HSNCode As String, ByVal Qty1 As Double, ByVal Free1 As Double, ByVal PRate1 As Double, ByVal MRP1 As Double, ByVal iDisPer As Double, ByVal iDiscount As Double, ByVal TaxPer1 As Double, ByVal Unit As String, ByVal Pack As Double, ByVal Mnf1 As String)
        LedgerLoad(SID, SNa)
        grd.Cell(grd.Rows - 1, 1).Text = obj.GetMaxID("[ItemID]", "[tblItemMaster]")
        grd.Cell(grd.Rows - 1, 2).Text = ItemCode
        grd.Cell(grd.Rows - 1, 3).Text = ItemName
        grd.Cell(grd.Rows - 1, HSN).Text = HSNCode
        grd.Cell(grd.Rows - 1, 4).Text = 0
        grd.Cell(grd.Rows - 1, BCT).Text = "MB"
        grd.Cell(grd.Rows - 1, 5).Text = BatchCode
        grd.Cell(grd.Rows - 1, PRat).Text = Math.Round(PRate1, GPriceRound).ToString(FixPFormat)
        grd.Cell(grd.Rows - 1, CRat).Text = Math.Round(PRate1, GPriceRound).ToString(FixPFormat)
        grd.Cell(grd.Rows - 1, Rat).Text = Math.Round(MRP1, GPriceRound).ToString(FixPFormat)
        grd.Cell(grd.Rows - 1, 16).Text = Math.Round(MRP1, GPriceRound).ToString(FixPFormat)
        grd.Cell(grd.Rows - 1, 7).Text = Math.Round(Qty1, GQtyRound).ToString(FixQFormat)
        grd.Cell(grd.Rows - 1, 8).Text = Math.Round(Free1, GQtyRound).ToString(FixQFormat)
        grd.Cell(grd.Rows - 1, DisPer).Text = iDisPer
        grd.Cell(grd.Rows - 1, DisAmt).Text = Val(iDiscount).ToString("0.00")
        grd.Cell(grd.Rows - 1, 6).Text = ExpDate
        grd.Cell(grd.Rows - 1, IPer).Text = 0
        grd.Cell(grd.Rows - 1, CPer).Text = 0
        grd.Cell(grd.Rows - 1, SPer).Text = 0
        grd.Cell(grd.Rows - 1, CSPer).Text = 0
        grd.Cell(grd.Rows - 1, TPer).Text = 0
        ' Tax columns are set to 0 first, so a tax type other than GST leaves every rate at zero.
        ' Under GST, a supplier in the company's state splits the rate into two halves, so 12
        ' gives 6 and 6; any other state puts the whole 12 into the IGST column.
        If cboTaxType.Text = "GST" Then
            grd.Cell(grd.Rows - 1, TPer).Text = TaxPer1
            If cboState.Text = GCompanyState Then
                grd.Cell(grd.Rows - 1, IPer).Text = 0
                grd.Cell(grd.Rows - 1, CPer).Text = TaxPer1 / 2
                grd.Cell(grd.Rows - 1, SPer).Text = TaxPer1 / 2
            Else
                grd.Cell(grd.Rows - 1, CPer).Text = 0
                grd.Cell(grd.Rows - 1, SPer).Text = 0
                grd.Cell(grd.Rows - 1, IPer).Text = TaxPer1
            End If
        End If
        ' The row is marked as stock item with expiry on, and the purchase rate is treated as not
        ' tax-inclusive.
        grd.Cell(grd.Rows - 1, PInc).Text = False
        grd.Cell(grd.Rows - 1, Exp).Text = True
        grd.Cell(grd.Rows - 1, ItTp).Text = "STOCK ITEM"
        grd.Cell(grd.Rows - 1, 9).Text = Unit
        grd.Cell(grd.Rows - 1, Pak).Text = Pack
        grd.Cell(grd.Rows - 1, Mnf).Text = Mnf1
        ' The blank entry row is added first, so the filled row is Rows - 2 and Calculation's
        ' totals include it.
        grd.Rows += 1
        Calculation(grd.Rows - 2)
        ' Flags that the grid now holds imported lines.
        invImp = True
    End Sub
    ''' <summary>
    ''' Rows with the same batch code and item ID are folded into the first of them. Only quantity
    ''' (Qty) is added; the other cells of the removed row are dropped before Calculation runs
    ''' on the kept row.
    ''' </summary>
    Public Sub Summarize()
        ' The last row is the blank entry row, so it is never compared. VB evaluates a For limit
        ' only once, so the check on J against the shrinking RN is what stops the inner loop. When
        ' a row is deleted, J is stepped back so the row that moved up into its place is examined
        ' too. For example, rows 1 and 3 with batch B1 and item ID 7 and quantities 10 and 5 leave
        ' row 1 at 15.
        Dim RN As Integer = grd.Rows - 1
        For I As Integer = 1 To RN - 1
            For J As Integer = I + 1 To RN
                If J >= RN Then Exit For
                If grd.Cell(I, 5).Text = grd.Cell(J, 5).Text And Val(grd.Cell(I, 1).Text) = Val(grd.Cell(J, 1).Text) Then
                    grd.Cell(I, Qty).Text = Val(grd.Cell(I, Qty).Text) + Val(grd.Cell(J, Qty).Text)
                    grd.Row(J).Delete()
                    RN = RN - 1
                    J = J - 1
                    Calculation(I)
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Walks the imported ledger table and inserts each ledger whose name is not already in
    ''' tblLedger. The new ID comes from GetMaxID. The account group text is fixed to SUPPLIER and
    ''' the ledger is stored active.
    ''' </summary>
    Public Sub CreateIEMasters()
        For Each R As DataRow In dsIE.Tables(3).Rows
            If obj.isExist("SELECT [LedgerID] FROM [tblLedger] WHERE [LedgerName] ='" & EscSql(R("LedgerName").ToString) & "'") = False Then
                Dim ag As String = "SUPPLIER"
                Dim agID As Integer = PRat
                Dim M As Integer = obj.GetMaxID("[LedgerID]", "[tblLedger]")
                Dim MQ As String = "INSERT INTO [tblLedger] ([LedgerID],[LedgerName],[AliasName],[AccountGroup],[Type],[OpBalance],[Address],[Country],[State],[PhoneNo],[CreditLimit],[CreditDays],[DiscountPer],[GSTIN],[AccountGroupID],[AreaID],[Area],[MobileNo],[EmailId],[PriceListID],[PriceList],[CS],[Active]) " & _
                       "VALUES(" & M & ",'" & EscSql(R("LedgerName").ToString) & "','" & EscSql(R("AliasName").ToString) & "','" & ag & "','" & EscSql(R("Type").ToString) & "'," & Val(R("OpBalance")) & ",'" & EscSql(R("Address").ToString) & "','" & EscSql(R("Country").ToString) & "','" & EscSql(R("State").ToString) & "','" & EscSql(R("PhoneNo").ToString) & "'," & Val(R("CreditLimit")) & "," & Val(R("CreditDays")) & "," & Val(R("DiscountPer")) & ",'" & EscSql(R("GSTIN").ToString) & "'," & agID & "," & Val(R("AreaID").ToString) & ",'" & EscSql(R("Area").ToString) & "','" & EscSql(R("MobileNo").ToString) & "','" & EscSql(R("EmailId").ToString) & "'," & Val(R("PriceListID").ToString) & ",'" & EscSql(R("PriceList").ToString) & "','" & EscSql(R("CS").ToString) & "','True')"
                obj.ExecuteQuery(MQ)
                ' The party box takes the name and ID of each ledger created here, so after
                ' several inserts it shows the last one. Ledgers that already exist leave the
                ' party box unchanged.
                Me.txtParty.Text = R("LedgerName").ToString
                Me.txtParty.Tag = M
            End If
        Next
    End Sub
    ''' <summary>
    ''' Finds the imported item row whose ItemCode matches grid column 2 of the given row. If that
    ''' code is not yet in tblItemMaster, it builds inserts for any missing HSN code, category and
    ''' manufacturer, followed by the item itself.
    ''' </summary>
    Public Sub CreateIEItems(ByVal index As Integer)
        For Each R As DataRow In dsIE.Tables(2).Rows
            If R.Item("ItemCode").ToString = grd.Cell(index, 2).Text Then
                If obj.isExist("SELECT [ItemCode] FROM [tblItemMaster] WHERE [ItemCode] ='" & EscSql(grd.Cell(index, 2).Text) & "'") = False Then
                    Dim tmpQ As String = ""
                    Dim HSNID As Integer = R.Item("HSNID").ToString
                    Dim CategoryID As Integer = R.Item("CategoryID").ToString
                    Dim MnfID As Integer = R.Item("MnfID").ToString
                    If obj.isExist("SELECT [HSNCode] FROM [tblHSN] WHERE [HSNCode] ='" & EscSql(grd.Cell(index, HSN).Text) & "'") = False Then
                        HSNID = obj.GetMaxID("[HSNId]", "[tblHSN]")
                        tmpQ = "INSERT INTO [tblHSN] ([HSNId],[HSNCode],[Description],[GSTPer],[IGSTPer],[SGSTPer],[CGSTPer],[CessPer],[Active]) VALUES (" & HSNID & ",'" & EscSql(R("HSNCode").ToString) & "',''," & Val(R("IGST")) & "," & Val(R("IGST")) & "," & Val(R("SGST")) & "," & Val(R("CGST")) & "," & Val(R("Cess")) & ",'True')"
                        ' These inserts are only appended to strSql and are not run here. Whoever
                        ' calls this method must execute strSql afterwards.
                        strSql += tmpQ & vbCrLf
                    End If
                    If obj.isExist("SELECT [Category] FROM [tblCategories] WHERE [Category] ='" & EscSql(R("Category").ToString) & "'") = False Then
                        CategoryID = obj.GetMaxID("[CategoryID]", "[tblCategories]")
                        tmpQ = "INSERT INTO [tblCategories] ([CategoryID],[Category],[Description],[Active],[ParentID],[Parent],[lvl]) VALUES(" & CategoryID & ",'" & EscSql(R("Category").ToString) & "','','True',0,'<PARENT>',0)"
                        strSql += tmpQ & vbCrLf
                    End If
                    If obj.isExist("SELECT [Mnf] FROM [tblMnf] WHERE [Mnf] ='" & EscSql(R.Item("Mnf").ToString) & "'") = False Then
                        MnfID = obj.GetMaxID("[MnfId]", "[tblMnf]")
                        tmpQ = "INSERT INTO [tblMnf]([MnfId],[Mnf],[Description],[Active]) VALUES(" & MnfID & ",'" & EscSql(R.Item("Mnf").ToString) & "','','True')"
                        strSql += tmpQ & vbCrLf
                    End If
                    Dim M As Integer = obj.GetMaxID("[ItemID]", "[tblItemMaster]")
                    tmpQ = "INSERT INTO [tblItemMaster] ([ItemID],[ItemCode],[ItemName],[CategoryID],[Category],[Description],[MRP],[SRate],[PRate],[CRate],[HSNId],[HSNCode],[IGST],[CGST],[SGST],[Cess],[MnfID],[Mnf],[ROL],[SIncl],[PIncl],[ItemType],[Unit],[Rack],[RawMaterial],[Expiry],[BatchCode],[Active],[SaleUnit],[CRatio]) " & _
                        "VALUES (" & M & ",N'" & EscSql(R("ItemCode").ToString) & "',N'" & EscSql(R("ItemName").ToString) & "'," & Val(R.Item("CategoryID").ToString) & ",'" & EscSql(R.Item("Category").ToString) & "',N'" & EscSql(R.Item("Description").ToString) & "'," & Val(R.Item("MRP")) & "," & Val(R.Item("SRate")) & "," & Val(R.Item("PRate")) & "," & Val(R.Item("PRate")) & "," & HSNID & ",'" & EscSql(R.Item("HSNCode").ToString) & "'," & Val(R("IGST")) & "," & Val(R("CGST")) & "," & Val(R("IGST")) & "," & Val(R("Cess")) & "," & MnfID & ",'" & EscSql(R.Item("Mnf").ToString) & "'," & Val(R("ROL")) & ",'" & EscSql(R("SIncl").ToString) & "','" & EscSql(R("PIncl").ToString) & "','" & EscSql(R("ItemType").ToString) & "','" & EscSql(R("Unit").ToString) & "','" & EscSql(R("Rack").ToString) & "','" & EscSql(R("RawMaterial").ToString) & "','" & EscSql(R.Item("Expiry").ToString) & "','" & EscSql(R.Item("BatchCode").ToString) & "','False','" & EscSql(R.Item("Active").ToString) & "','" & EscSql(R.Item("SaleUnit").ToString) & "'," & Val(R.Item("CRatio")) & ")"
                    strSql += tmpQ & vbCrLf
                    ' The grid row now carries the ID the queued item insert will use.
                    grd.Cell(index, 1).Text = M
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Used for lines from ImpInvDetails, taking every value from the grid row instead of an import
    ''' table. Unlike CreateIEItems, each insert is executed at once. If the item code already
    ''' exists, only its ID is read back into column 1.
    ''' </summary>
    Public Sub CreateInvImpItems(ByVal index As Integer)
        If obj.isExist("SELECT [ItemCode] FROM [tblItemMaster] WHERE [ItemCode] ='" & EscSql(grd.Cell(index, 2).Text) & "'") = False Then
            Dim tmpQ As String = ""
            Dim HSNID, MnfID As Integer
            ' HSNID and MnfID change from 0 only when this method inserts a new HSN or
            ' manufacturer record. Otherwise 0 is what gets written to the item.
            HSNID = 0 : MnfID = 0
            If obj.isExist("SELECT [HSNCode] FROM [tblHSN] WHERE [HSNCode] ='" & EscSql(grd.Cell(index, HSN).Text) & "'") = False Then
                HSNID = obj.GetMaxID("[HSNId]", "[tblHSN]")
                ' The grid's total tax percent fills both the GST and IGST fields and is halved
                ' for SGST and CGST, so 18 stores 18, 18, 9 and 9.
                tmpQ = "INSERT INTO [tblHSN] ([HSNId],[HSNCode],[Description],[GSTPer],[IGSTPer],[SGSTPer],[CGSTPer],[CessPer],[Active]) VALUES (" & HSNID & ",'" & EscSql(grd.Cell(index, HSN).Text) & "',''," & Val(grd.Cell(index, TPer).Text) & "," & Val(grd.Cell(index, TPer).Text) & "," & Val(grd.Cell(index, TPer).Text) / 2 & "," & Val(grd.Cell(index, TPer).Text) / 2 & ",0,'True')"
                obj.ExecuteQuery(tmpQ)
            End If
            If obj.isExist("SELECT [Mnf] FROM [tblMnf] WHERE [Mnf] ='" & EscSql(grd.Cell(index, Mnf).Text) & "'") = False Then
                MnfID = obj.GetMaxID("[MnfId]", "[tblMnf]")
                tmpQ = "INSERT INTO [tblMnf]([MnfId],[Mnf],[Description],[Active]) VALUES(" & MnfID & ",'" & EscSql(grd.Cell(index, Mnf).Text) & "','','True')"
                obj.ExecuteQuery(tmpQ)
            End If
            Dim M As Integer = obj.GetMaxID("[ItemID]", "[tblItemMaster]")
            ' The item is stored with category 1 and <NONE>, as a stock item with tax-exclusive
            ' purchase rate. The unit from column 9 is used as both unit and sale unit, and the
            ' pack size from Pak goes into CRatio.
            tmpQ = "INSERT INTO [tblItemMaster] ([ItemID],[ItemCode],[ItemName],[CategoryID],[Category],[Composition],[MRP],[SRate],[PRate],[CRate],[HSNId],[HSNCode],[IGST],[CGST],[SGST],[Cess],[MnfID],[Mnf],[ROL],[SIncl],[PIncl],[ItemType],[Unit],[Rack],[Expiry],[Active],[SaleUnit],[CRatio],[PRS],[CommPer],[MinRate]) " & _
                    "VALUES (" & M & ",N'" & EscSql(grd.Cell(index, 2).Text) & "',N'" & EscSql(grd.Cell(index, 3).Text) & "',1,'<NONE>',N''," & Val(grd.Cell(index, 16).Text) & "," & Val(grd.Cell(index, Rat).Text) & "," & Val(grd.Cell(index, PRat).Text) & "," & Val(grd.Cell(index, PRat).Text) & "," & HSNID & ",'" & EscSql(grd.Cell(index, HSN).Text) & "'," & Val(grd.Cell(index, TPer).Text) & "," & Val(grd.Cell(index, TPer).Text) / 2 & "," & Val(grd.Cell(index, TPer).Text) / 2 & ",0," & MnfID & ",'" & EscSql(grd.Cell(index, Mnf).Text) & "',0,'True','False','STOCK ITEM','" & EscSql(grd.Cell(index, 9).Text) & "','0','True','True','" & EscSql(grd.Cell(index, 9).Text) & "'," & Val(grd.Cell(index, Pak).Text) & ",'False',0,0)"
            obj.ExecuteQuery(tmpQ)
            grd.Cell(index, 1).Text = M
        Else
            grd.Cell(index, 1).Text = obj.getItemID(grd.Cell(index, 2).Text)
        End If
    End Sub
    ''' <summary>
    ''' Returns True when a credit purchase should be stopped, after showing a message. Every other
    ''' path leaves the function without setting the result, so it returns False. The check applies
    ''' only to Purchase vouchers paid on Credit, and it is skipped when both CreditLimit and
    ''' CreditDays are 0.
    ''' </summary>
    Function CreditManager(ByVal LId As Integer) As Boolean
        If ParentVoucher = "Purchase" Then
            If cboMOP.Text = "Credit" Then
                If CreditLimit = 0 And CreditDays = 0 Then Exit Function
                ' The balance is credits minus debits on rows where this ledger is the credited
                ' one. The absolute value is used, so a negative balance still counts as dues.
                Dim Q As String = "SELECT SUM([AmountC]) AS Amount,SUM([AmountD]) AS Paid,SUM([AmountC])- SUM([AmountD]) AS Balance FROM [tblAccounts] WHERE [CrLID]=" & LId
                Dim DT As DataTable = obj.GetDataTable(Q, False)
                Dim BalDues As Double
                For Each DR As DataRow In DT.Rows
                    Try
                        BalDues += Math.Abs(Val(DR.Item("Balance")))
                    Catch ex As Exception

                    End Try
                Next
                ' A limit of 0 means no limit. With a limit of 5000, dues of 5200 block the bill,
                ' while dues of exactly 5000 do not.
                If CreditLimit > 0 Then
                    If BalDues > CreditLimit Then
                        MsgBox("Credit Limit Exceeded !!!")
                        CreditManager = True : Exit Function
                    End If
                End If
                If CreditDays > 0 And BalDues > 0 Then
                    ' Rows are sorted by date, so after the loop VDate holds the most recent
                    ' credit purchase from this supplier.
                    Q = "SELECT [VchId],[VchNo],[VchDate] FROM [tblPurchase] WHERE [MOP] ='Credit' AND [ParentVoucher]='Purchase' " & _
                        " AND [LedgerId]=" & LId & " ORDER BY [VchDate]"
                    DT = obj.GetDataTable(Q, False)
                    Dim VDate As Date, IsVF As Boolean
                    For Each DR As DataRow In DT.Rows
                        VDate = Convert.ToDateTime(DR.Item("VchDate"))
                        IsVF = True
                    Next
                    If IsVF Then
                        ' Days are counted from that purchase to the login date. With CreditDays
                        ' 30, a gap of 31 days blocks the bill and a gap of 30 passes.
                        Dim Ds As Integer = (LoginDate - VDate).Days
                        If Ds > CreditDays Then
                            MsgBox("Credit Days Exceeded !!!")
                            CreditManager = True : Exit Function
                        Else

                        End If
                    Else

                    End If
                Else

                End If
            End If
        Else

        End If
    End Function
#End Region
    '***************************'

#Region "Form Methods"
    '*****Form Methods*****
    Private Sub SF_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtOtherExpense.KeyDown, cboMOP.KeyDown, dtpDate.KeyDown
        SetFocus(e)
    End Sub
#End Region


    ''' <summary>
    ''' F3 opens the party form to add a supplier, and F4 opens it to edit the supplier whose ID is
    ''' in the party box's Tag. Enter or Tab moves on to the item code cell of the entry row.
    ''' </summary>
    Private Sub txtParty_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtParty.KeyDown
        If e.KeyCode = Keys.F3 Then
            '--Call Party Form
            Dim PF As New frmParty
            PF.LoadWindow("Supplier", False, 0, True, Me)
            PF.ShowDialog()
        End If
        If e.KeyCode = Keys.F4 Then
            '-- Ledger Edit
            Dim EV As Integer = 0
            Try
                If Me.txtParty.Text <> "" Then EV = Val(Me.txtParty.Tag)
            Catch ex As Exception

            End Try
            ' Any non-zero ID opens the editor. An empty party box or a Tag that is not numeric
            ' gives 0, so nothing opens.
            If EV Then
                Dim PF As New frmParty
                PF.LoadWindow("Supplier", True, EV, True, Me)
                PF.ShowDialog()
            End If
        End If
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then grd.Cell(grd.Rows - 1, 2).SetFocus()
    End Sub

    Private Sub txtRoundOff_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtRoundOff.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtRoundOff_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtRoundOff.KeyPress
        ' A key is allowed only if the text with that character added at the end is still numeric.
        ' Backspace (8) is also allowed, and so is minus (45) because a round-off can be negative.
        If Not (IsNumeric(Me.txtRoundOff.Text & e.KeyChar) Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 45) Then e.Handled = True
    End Sub
#Region "Round Off Total"
    Private Sub txtRoundOff_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoundOff.TextChanged
        ' Total is the net amount minus the bill discount plus the round-off, so 1000 - 50 + 0.4
        ' gives 950.4. When GIncludeExpense is set, other expense and freight are added as well.
        ' This runs only when the round-off text changes.
        lblTotal.Text = Val(lblNetAmt.Text) - Val(txtDiscount.Text) + Val(txtRoundOff.Text)
        If GIncludeExpense Then lblTotal.Text = Val(lblTotal.Text) + Val(txtOtherExpense.Text) + Val(txtFreightCharge.Text)
    End Sub
#End Region

    ''' <summary>
    ''' Stores the voucher type, the parent voucher, edit mode and the record ID for the form's
    ''' other code to read. CreditManager, for example, acts only when ParentVoucher is Purchase.
    ''' </summary>
    Public Sub LoadWindow(ByVal _VchType As String, ByVal _ParentVoucher As String, Optional ByVal _EditMode As Boolean = False, Optional ByVal _RefId As Integer = 0)
        VchType = _VchType : ParentVoucher = _ParentVoucher
        EditMode = _EditMode
        RefID = _RefId
    End Sub
    ''' <summary>
    ''' Returns True if any row of dtSalesMan has the given employee code. The loop keeps scanning
    ''' after a match, so a later match does not change the result.
    ''' </summary>
    Function CheckSM(ByVal EMPCode As String) As Boolean
        '--Check Existing SalesMan
        For Each drCH As DataRow In dtSalesMan.Rows
            If drCH("EmpCode").ToString = EMPCode Then CheckSM = True
        Next
    End Function
    ''' <summary>
    ''' True when the code is among the batches SaveBill has just read into dtBatch, which holds
    ''' every tblBatch row whose code is in the grid.
    ''' </summary>
    Function CheckBatchExist(ByVal BatchCode As String) As Boolean
        For Each drCH As DataRow In dtBatch.Rows
            If drCH("BatchCode").ToString = BatchCode Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' As CheckBatchExist, but the batch must also belong to this item, since a tblBatch row is
    ''' updated by code and ItemID together.
    ''' </summary>
    Function CheckMBatchExist(ByVal BatchCode As String, ByVal ItemID As Integer) As Boolean
        For Each drCH As DataRow In dtBatch.Rows
            If drCH("BatchCode").ToString = BatchCode And Val(drCH("ItemID").ToString) = ItemID Then Return True
        Next
        Return False
    End Function

    Private Sub cboSalesMan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSalesMan.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDiscountPer_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDiscountPer.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDisPer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiscountPer.KeyPress
        ' Same rule as the round-off box, but minus is not accepted, so the discount percent
        ' cannot be negative.
        If Not (IsNumeric(Me.txtDiscountPer.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub

    Private Sub txtDisPer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscountPer.TextChanged
        ' The discount amount is derived from the percent and the net amount and rounded to 4
        ' places, so 2.5 on 1000 gives 25. Typing an amount directly into txtDiscount does not
        ' update the percent.
        txtDiscount.Text = Math.Round((Val(lblNetAmt.Text) * Val(txtDiscountPer.Text)) / 100, 4)
    End Sub

    Private Sub txtDiscount_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDiscount.KeyDown
        SetFocus(e)
    End Sub

    Private Sub txtDiscount_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiscount.KeyPress
        ' Digits and backspace only, with no minus, so the discount amount stays non-negative.
        If Not (IsNumeric(Me.txtDiscount.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub
End Class
