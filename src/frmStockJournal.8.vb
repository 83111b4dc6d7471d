Option Strict Off
Option Explicit On

Imports FlexCell.Grid
Imports System.Data.SqlClient

Partial Public Class frmStockJournal
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Totals the grid's tax amounts by rate and appends one balanced debit and credit pair of
    ''' tblAccounts INSERT statements to the shared strSql string for every rate total above zero. A
    ''' single pass over grd fills fixed buckets for the IPer/IAmt, CPer/CAmt and SPer/SAmt column
    ''' pairs, each with a catch-all for unlisted rates, plus one undivided CSPer/CSAmt total.
    ''' ParentVoucher ("SalesReturn" or "PurchaseReturn") and cboMOP decide which ledger column gets
    ''' the party or cash value and which gets the per-bucket value. AccID numbers each appended row
    ''' in order, and nothing here executes strSql, which only grows.
    ''' </summary>
    Sub TaxSplitPosting(ByVal ID As Integer, ByVal VchTypeID As Integer, ByVal VchDate As Date, ByVal Particulars As String, ByVal Particulars1 As String, ByVal Dual As Integer, ByVal AccID As Integer, ByVal CCId As Integer)
        Dim i As Integer
        Dim txptamt As Double
        ' Running IAmt totals for rows whose IPer is exactly 28, 18, 12 or 5. Any other IPer
        ' value, including the 0 that Val returns for an empty cell, sends that row's IAmt to
        ' txerrtamt instead.
        Dim tx28amt As Double
        Dim tx18amt As Double
        Dim tx12amt As Double
        Dim tx5amt As Double
        Dim txerrtamt As Double
        Dim ctxptamt As Double
        ' CAmt totals for CPer values of exactly 14, 9, 6 and 2.5, with every other CPer value
        ' falling into ctxerrtamt. The four rates here differ from the IPer group's four.
        Dim ctx14amt As Double
        Dim ctx9amt As Double
        Dim ctx6amt As Double
        Dim ctx2p5amt As Double
        Dim ctxerrtamt As Double
        Dim stxptamt As Double
        ' SAmt totals split by SPer the same way as the CPer group: 14, 9, 6 and 2.5 get their own
        ' buckets, and everything else goes to stxerrtamt. The two groups are summed independently
        ' of each other.
        Dim stx14amt As Double
        Dim stx9amt As Double
        Dim stx6amt As Double
        Dim stx2p5amt As Double
        Dim stxerrtamt As Double
        ' Sum of CSAmt over rows with a non-zero CSPer. Unlike the other three groups, this one
        ' has no split by rate and no catch-all.
        Dim ctsxamt As Double
        ' Text for the Particulars2 column of every row this call writes. It stays empty unless
        ' ParentVoucher is one of the two return types handled below.
        Dim Particulars2 As String
        ' Text for the Particulars1 column of each credit row. The debit row of the same pair uses
        ' Particulars1 instead, so the two rows of a pair can carry different descriptions.
        Dim Particulars3 As String
        ' TPLID fills DrLID on each debit row and CrLID on each credit row, while Party fills the
        ' opposite columns. The two rows of a pair therefore mirror each other's ledger columns.
        Dim TPLID As Integer
        Dim Party As Integer
        ' Only rows 1 through grd.Rows - 2 are read, so row 0 and the final grid row never
        ' contribute. With grd.Rows at 2 or fewer the loop body never runs, every total stays 0,
        ' and the method appends nothing.
        For i = 1 To grd.Rows - 2
            ' Val reads the leading number of the cell text and returns 0 for empty or non-numeric
            ' text. So "18" and "18.00" both match the 18 rate, while a blank IPer falls through
            ' to the Else branch.
            If Val(grd.Cell(i, IPer).Text) = 28 Or Val(grd.Cell(i, IPer).Text) = 18 Or Val(grd.Cell(i, IPer).Text) = 12 Or Val(grd.Cell(i, IPer).Text) = 5 Then
                If Val(grd.Cell(i, IPer).Text) = 28 Then tx28amt = tx28amt + Val(grd.Cell(i, IAmt).Text)
                If Val(grd.Cell(i, IPer).Text) = 18 Then tx18amt = tx18amt + Val(grd.Cell(i, IAmt).Text)
                If Val(grd.Cell(i, IPer).Text) = 12 Then tx12amt = tx12amt + Val(grd.Cell(i, IAmt).Text)
                If Val(grd.Cell(i, IPer).Text) = 5 Then tx5amt = tx5amt + Val(grd.Cell(i, IAmt).Text)
            Else
                ' Example: a row with IPer 3 and IAmt 6 adds 6 here. A row with a blank IPer adds
                ' its IAmt here too, because 0 is not one of the listed rates.
                txerrtamt = txerrtamt + Val(grd.Cell(i, IAmt).Text)
            End If
            ' 2.5 is exactly representable as a Double, so a CPer cell reading "2.5" or "2.50"
            ' passes this equality test exactly.
            If Val(grd.Cell(i, CPer).Text) = 14 Or Val(grd.Cell(i, CPer).Text) = 9 Or Val(grd.Cell(i, CPer).Text) = 6 Or Val(grd.Cell(i, CPer).Text) = 2.5 Then
                If Val(grd.Cell(i, CPer).Text) = 14 Then ctx14amt = ctx14amt + Val(grd.Cell(i, CAmt).Text)
                If Val(grd.Cell(i, CPer).Text) = 9 Then ctx9amt = ctx9amt + Val(grd.Cell(i, CAmt).Text)
                If Val(grd.Cell(i, CPer).Text) = 6 Then ctx6amt = ctx6amt + Val(grd.Cell(i, CAmt).Text)
                If Val(grd.Cell(i, CPer).Text) = 2.5 Then ctx2p5amt = ctx2p5amt + Val(grd.Cell(i, CAmt).Text)
            Else
                ctxerrtamt = ctxerrtamt + Val(grd.Cell(i, CAmt).Text)
            End If
            ' Same rate split as the CPer group, applied to SPer and SAmt. One grid row can add to
            ' a bucket in every group in the same pass.
            If Val(grd.Cell(i, SPer).Text) = 14 Or Val(grd.Cell(i, SPer).Text) = 9 Or Val(grd.Cell(i, SPer).Text) = 6 Or Val(grd.Cell(i, SPer).Text) = 2.5 Then
                If Val(grd.Cell(i, SPer).Text) = 14 Then stx14amt = stx14amt + Val(grd.Cell(i, SAmt).Text)
                If Val(grd.Cell(i, SPer).Text) = 9 Then stx9amt = stx9amt + Val(grd.Cell(i, SAmt).Text)
                If Val(grd.Cell(i, SPer).Text) = 6 Then stx6amt = stx6amt + Val(grd.Cell(i, SAmt).Text)
                If Val(grd.Cell(i, SPer).Text) = 2.5 Then stx2p5amt = stx2p5amt + Val(grd.Cell(i, SAmt).Text)
            Else
                stxerrtamt = stxerrtamt + Val(grd.Cell(i, SAmt).Text)
            End If
            ' A zero or blank CSPer skips the row entirely rather than feeding a catch-all, unlike
            ' the three groups above. A row with CSPer 1 and CSAmt 4 adds 4.
            If Val(grd.Cell(i, CSPer).Text) <> 0 Then ctsxamt = ctsxamt + Val(grd.Cell(i, CSAmt).Text)
        Next
        ' Apostrophes are doubled because these strings are placed inside single-quoted SQL
        ' literals. A Nothing argument is left as is and concatenates as an empty string.
        If Particulars IsNot Nothing Then Particulars = Particulars.Replace("'", "''")
        If Particulars1 IsNot Nothing Then Particulars1 = Particulars1.Replace("'", "''")
        ' Both strings start empty. For a ParentVoucher other than the two return types, the
        ' credit rows therefore get empty Particulars1-column text and every row gets an empty
        ' Particulars2.
        Particulars3 = ""
        Particulars2 = ""
        ' For a sales return the party side is Party: 3 when cboMOP reads exactly "Cash",
        ' otherwise Val of txtParty.Tag. Every bucket below overwrites TPLID before it posts, so
        ' txbl reaches no row.
        If ParentVoucher = "SalesReturn" Then
            If cboMOP.Text = "Cash" Then Party = 3 Else Party = Val(txtParty.Tag)
            ' This must run before Particulars1 is overwritten further down. In cash mode the
            ' credit rows keep the caller's Particulars1 text; otherwise they get the party name
            ' with its apostrophes doubled.
            If cboMOP.Text = "Cash" Then Particulars3 = Particulars1 Else Particulars3 = txtParty.Text.Replace("'", "''")
            TPLID = txbl
        ElseIf ParentVoucher = "PurchaseReturn" Then
            ' Purchase returns swap the roles. The cash or party value goes into TPLID, so it
            ' lands in DrLID of the debit row, and Party carries the per-bucket value.
            If cboMOP.Text = "Cash" Then TPLID = 3 Else TPLID = Val(txtParty.Tag)
            If cboMOP.Text = "Cash" Then Particulars3 = Particulars1 Else Particulars3 = txtParty.Text.Replace("'", "''")
            ' Every bucket below overwrites Party before it posts, so Ntxbl reaches no row. For
            ' any other ParentVoucher, TPLID and Party both keep the Integer default of 0 in every
            ' row.
            Party = Ntxbl
        End If
        ' These fixed labels are set only after Particulars3 has copied the caller's text. They go
        ' into the Particulars1 column of every debit row and the Particulars2 column of every row
        ' in the pair.
        If ParentVoucher = "PurchaseReturn" Then
            Particulars1 = "GST PAID"
            Particulars2 = "By Purchase"
        End If
        If ParentVoucher = "SalesReturn" Then
            Particulars1 = "GST COLLECTED"
            Particulars2 = "To Sales"
        End If
        ' A bucket posts only when its total is above zero, so zero or negative totals add no
        ' rows. Both rows of the pair carry the same amount, in AmountD on the debit row and
        ' AmountC on the credit row, so each pair balances.
        If tx28amt > 0 Then
            ' Per bucket only one side changes: TPLID for sales returns, Party for purchase
            ' returns. The other side keeps the party or cash value chosen above.
            If ParentVoucher = "SalesReturn" Then TPLID = SOH
            ' For a sales return the bucket value therefore sits in DrLID of the debit row, and
            ' the party or cash value in DrLID of the credit row. For a purchase return the
            ' placement is reversed.
            If ParentVoucher = "PurchaseReturn" Then Party = 52
            ' AccountID comes from AccID, VchId and RefId both from ID, VchNo from txtInvNo,
            ' TrDate from dtpDate.Value, and Set is fixed at 1. cboSalesMan must have a selected
            ' item, or the CType(...).Value access throws when any bucket posts.
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
               "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & TPLID & ",'" & "Dr" & "'," & Party & ",'" & Particulars & "','" & Particulars1 & "'," & tx28amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "',1," & CCId & "," & ID & ",'" & Particulars2 & "')" & vbNewLine
            ' AccID is passed ByVal, so these increments number rows only within this call and do
            ' not advance the caller's variable. Example: AccID 100 with only tx18amt and ctx9amt
            ' above zero gives rows 100 and 101 for the 18 pair, then 102 and 103 for the 9 pair.
            AccID = AccID + 1
            ' The credit row swaps the ledger columns, putting Party in DrLID and TPLID in CrLID.
            ' It uses Particulars3 for its Particulars1 column and takes its Set value from the
            ' Dual argument instead of 1.
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
              "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & Party & ",'" & "Cr" & "'," & TPLID & ",'" & Particulars & "','" & Particulars3 & "'," & tx28amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "'," & Dual & "," & CCId & "," & ID & ",'" & Particulars2 & "')" & vbNewLine
            AccID = AccID + 1
        End If
        ' Example: grid rows with IPer 18 and IAmt 90 and 10 give tx18amt 100. That total is
        ' posted as a single 100 debit and 100 credit pair, not one pair per grid row.
        If tx18amt > 0 Then
            If ParentVoucher = "SalesReturn" Then TPLID = AQt
            If ParentVoucher = "PurchaseReturn" Then Party = 53
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
               "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & TPLID & ",'" & "Dr" & "'," & Party & ",'" & Particulars & "','" & Particulars1 & "'," & tx18amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "',1," & CCId & "," & ID & ",'" & Particulars2 & "')" & vbNewLine
            AccID = AccID + 1
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
              "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & Party & ",'" & "Cr" & "'," & TPLID & ",'" & Particulars & "','" & Particulars3 & "'," & tx18amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "'," & Dual & "," & CCId & "," & ID & ",'" & Particulars2 & "')" & vbNewLine
            AccID = AccID + 1
        End If
        ' Same pair layout as the 28 bucket. Sales returns take ItTp for the ledger side and
        ' purchase returns take 54.
        If tx12amt > 0 Then
            If ParentVoucher = "SalesReturn" Then TPLID = ItTp
            If ParentVoucher = "PurchaseReturn" Then Party = 54
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
               "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & TPLID & ",'" & "Dr" & "'," & Party & ",'" & Particulars & "','" & Particulars1 & "'," & tx12amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "',1," & CCId & "," & ID & ",'" & Particulars2 & "')" & vbNewLine
            AccID = AccID + 1
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
              "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & Party & ",'" & "Cr" & "'," & TPLID & ",'" & Particulars & "','" & Particulars3 & "'," & tx12amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "'," & Dual & "," & CCId & "," & ID & ",'" & Particulars2 & "')" & vbNewLine
            AccID = AccID + 1
        End If
        ' IPer 5 bucket, using SUnt for sales returns and 55 for purchase returns. It is the last
        ' of the four listed IPer rates.
        If tx5amt > 0 Then
            If ParentVoucher = "SalesReturn" Then TPLID = SUnt
            If ParentVoucher = "PurchaseReturn" Then Party = 55
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
               "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & TPLID & ",'" & "Dr" & "'," & Party & ",'" & Particulars & "','" & Particulars1 & "'," & tx5amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "',1," & CCId & "," & ID & ",'" & Particulars2 & "')" & vbNewLine
            AccID = AccID + 1
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
              "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & Party & ",'" & "Cr" & "'," & TPLID & ",'" & Particulars & "','" & Particulars3 & "'," & tx5amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "'," & Dual & "," & CCId & "," & ID & ",'" & Particulars2 & "')" & vbNewLine
            AccID = AccID + 1
        End If
        ' The IPer catch-all posts under its own values, 66 for sales returns and 69 for purchase
        ' returns. Amounts at unlisted IPer rates therefore still produce rows rather than being
        ' dropped.
        If txerrtamt > 0 Then
            If ParentVoucher = "SalesReturn" Then TPLID = 66
            If ParentVoucher = "PurchaseReturn" Then Party = 69
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
               "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & TPLID & ",'" & "Dr" & "'," & Party & ",'" & Particulars & "','" & Particulars1 & "'," & txerrtamt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "',1," & CCId & "," & ID & ",'" & Particulars2 & "')" & vbNewLine
            AccID = AccID + 1
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
              "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & Party & ",'" & "Cr" & "'," & TPLID & ",'" & Particulars & "','" & Particulars3 & "'," & txerrtamt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "'," & Dual & "," & CCId & "," & ID & ",'" & Particulars2 & "')" & vbNewLine
            AccID = AccID + 1
        End If
        ' The C group buckets start here, followed by the S group and then the CSPer total. This
        ' fixed order, not the grid order, decides which AccountID each pair receives.
        If ctx14amt > 0 Then
            If ParentVoucher = "SalesReturn" Then TPLID = Pak
            If ParentVoucher = "PurchaseReturn" Then Party = 56
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
               "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & TPLID & ",'" & "Dr" & "'," & Party & ",'" & Particulars & "','" & Particulars1 & "'," & ctx14amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "',1," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & vbNewLine
            AccID = AccID + 1
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
               "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & Party & ",'" & "Cr" & "'," & TPLID & ",'" & Particulars & "','" & Particulars3 & "'," & ctx14amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "'," & Dual & "," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & vbNewLine
            AccID = AccID + 1
        End If
        ' CPer 9 bucket: Mnf for sales returns, 57 for purchase returns. As in every bucket, the
        ' value overwritten here stays in place until the next posting bucket replaces it.
        If ctx9amt > 0 Then
            If ParentVoucher = "SalesReturn" Then TPLID = Mnf
            If ParentVoucher = "PurchaseReturn" Then Party = 57
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
               "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & TPLID & ",'" & "Dr" & "'," & Party & ",'" & Particulars & "','" & Particulars1 & "'," & ctx9amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "',1," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & vbNewLine
            AccID = AccID + 1
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
              "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & Party & ",'" & "Cr" & "'," & TPLID & ",'" & Particulars & "','" & Particulars3 & "'," & ctx9amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "'," & Dual & "," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & vbNewLine
            AccID = AccID + 1
        End If
        ' CPer 6 bucket: bdl for sales returns, 58 for purchase returns.
        If ctx6amt > 0 Then
            If ParentVoucher = "SalesReturn" Then TPLID = bdl
            If ParentVoucher = "PurchaseReturn" Then Party = 58
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
               "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & TPLID & ",'" & "Dr" & "'," & Party & ",'" & Particulars & "','" & Particulars1 & "'," & ctx6amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "',1," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & vbNewLine
            AccID = AccID + 1
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
              "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & Party & ",'" & "Cr" & "'," & TPLID & ",'" & Particulars & "','" & Particulars3 & "'," & ctx6amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "'," & Dual & "," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & vbNewLine
            AccID = AccID + 1
        End If
        ' CPer 2.5 bucket. Sales returns use the literal 47 rather than a named field, and
        ' purchase returns use 59.
        If ctx2p5amt > 0 Then
            If ParentVoucher = "SalesReturn" Then TPLID = 47
            If ParentVoucher = "PurchaseReturn" Then Party = 59
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
               "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & TPLID & ",'" & "Dr" & "'," & Party & ",'" & Particulars & "','" & Particulars1 & "'," & ctx2p5amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "',1," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & vbNewLine
            AccID = AccID + 1
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
              "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & Party & ",'" & "Cr" & "'," & TPLID & ",'" & Particulars & "','" & Particulars3 & "'," & ctx2p5amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "'," & Dual & "," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & vbNewLine
            AccID = AccID + 1
        End If
        ' The CPer catch-all uses 67 for sales returns and 70 for purchase returns. A blank CPer
        ' on any grid row routes that row's CAmt here.
        If ctxerrtamt > 0 Then
            If ParentVoucher = "SalesReturn" Then TPLID = 67
            If ParentVoucher = "PurchaseReturn" Then Party = 70
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
               "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & TPLID & ",'" & "Dr" & "'," & Party & ",'" & Particulars & "','" & Particulars1 & "'," & ctxerrtamt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "',1," & CCId & "," & ID & ",'" & Particulars2 & "')" & vbNewLine
            AccID = AccID + 1
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
              "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & Party & ",'" & "Cr" & "'," & TPLID & ",'" & Particulars & "','" & Particulars3 & "'," & ctxerrtamt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "'," & Dual & "," & CCId & "," & ID & ",'" & Particulars2 & "')" & vbNewLine
            AccID = AccID + 1
        End If
        ' The S group uses the literals 48 to 51 for sales returns and 60 to 63 for purchase
        ' returns, one per rate in the order 14, 9, 6, 2.5. Its catch-all comes after them.
        If stx14amt > 0 Then
            If ParentVoucher = "SalesReturn" Then TPLID = 48
            If ParentVoucher = "PurchaseReturn" Then Party = 60
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
               "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & TPLID & ",'" & "Dr" & "'," & Party & ",'" & Particulars & "','" & Particulars1 & "'," & stx14amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "',1," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & vbNewLine
            AccID = AccID + 1
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
               "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & Party & ",'" & "Cr" & "'," & TPLID & ",'" & Particulars & "','" & Particulars3 & "'," & stx14amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "'," & Dual & "," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & vbNewLine
            AccID = AccID + 1
        End If
        ' SPer 9 bucket: 49 for sales returns, 61 for purchase returns.
        If stx9amt > 0 Then
            If ParentVoucher = "SalesReturn" Then TPLID = 49
            If ParentVoucher = "PurchaseReturn" Then Party = 61
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
               "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & TPLID & ",'" & "Dr" & "'," & Party & ",'" & Particulars & "','" & Particulars1 & "'," & stx9amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "',1," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & vbNewLine
            AccID = AccID + 1
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
              "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & Party & ",'" & "Cr" & "'," & TPLID & ",'" & Particulars & "','" & Particulars3 & "'," & stx9amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "'," & Dual & "," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & vbNewLine
            AccID = AccID + 1
        End If
        ' SPer 6 bucket: 50 for sales returns, 62 for purchase returns.
        If stx6amt > 0 Then
            If ParentVoucher = "SalesReturn" Then TPLID = 50
            If ParentVoucher = "PurchaseReturn" Then Party = 62
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
               "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & TPLID & ",'" & "Dr" & "'," & Party & ",'" & Particulars & "','" & Particulars1 & "'," & stx6amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "',1," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & vbNewLine
            AccID = AccID + 1
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
              "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & Party & ",'" & "Cr" & "'," & TPLID & ",'" & Particulars & "','" & Particulars3 & "'," & stx6amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "'," & Dual & "," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & vbNewLine
            AccID = AccID + 1
        End If
        ' SPer 2.5 bucket: 51 for sales returns, 63 for purchase returns.
        If stx2p5amt > 0 Then
            If ParentVoucher = "SalesReturn" Then TPLID = 51
            If ParentVoucher = "PurchaseReturn" Then Party = 63
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
               "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & TPLID & ",'" & "Dr" & "'," & Party & ",'" & Particulars & "','" & Particulars1 & "'," & stx2p5amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "',1," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & vbNewLine
            AccID = AccID + 1
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
              "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & Party & ",'" & "Cr" & "'," & TPLID & ",'" & Particulars & "','" & Particulars3 & "'," & stx2p5amt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "'," & Dual & "," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & vbNewLine
            AccID = AccID + 1
        End If
        ' The SPer catch-all uses 68 for sales returns and 71 for purchase returns. Like the other
        ' catch-alls, it collects every SAmt whose SPer was not a listed rate.
        If stxerrtamt > 0 Then
            If ParentVoucher = "SalesReturn" Then TPLID = 68
            If ParentVoucher = "PurchaseReturn" Then Party = 71
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
               "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & TPLID & ",'" & "Dr" & "'," & Party & ",'" & Particulars & "','" & Particulars1 & "'," & stxerrtamt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "',1," & CCId & "," & ID & ",'" & Particulars2 & "')" & vbNewLine
            AccID = AccID + 1
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
              "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & Party & ",'" & "Cr" & "'," & TPLID & ",'" & Particulars & "','" & Particulars3 & "'," & stxerrtamt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "'," & Dual & "," & CCId & "," & ID & ",'" & Particulars2 & "')" & vbNewLine
            AccID = AccID + 1
        End If
        ' The final bucket is the undivided CSPer total, using 64 for sales returns and 65 for
        ' purchase returns. With 16 buckets in all, one call appends between 0 and 32 INSERT
        ' statements.
        If ctsxamt > 0 Then
            If ParentVoucher = "SalesReturn" Then TPLID = 64
            If ParentVoucher = "PurchaseReturn" Then Party = 65
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
               "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & TPLID & ",'" & "Dr" & "'," & Party & ",'" & Particulars & "','" & Particulars1 & "'," & ctsxamt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "',1," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & vbNewLine
            AccID = AccID + 1
            strSql = strSql & "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
              "VALUES(" & AccID & "," & ID & ",'" & txtInvNo.Text.Replace("'", "''") & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & dtpDate.Value & "'," & Party & ",'" & "Cr" & "'," & TPLID & ",'" & Particulars & "','" & Particulars3 & "'," & ctsxamt & "," & CType(cboSalesMan.SelectedItem, mdlMain.ValueDescriptionPair).Value & ",'" & txtNarration.Text.Replace("'", "''") & "'," & Dual & "," & CCId & "," & ID & ",'" & Particulars2 & "')"
            strSql = strSql & vbNewLine
            ' This last increment changes only the local AccID copy. It leaves no trace in strSql
            ' and does not reach the caller.
            AccID = AccID + 1
        End If
    End Sub
End Class
