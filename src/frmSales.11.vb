Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Math

Partial Public Class frmSales
    Inherits Form

    ''' <summary>
    ''' Appends the tblAccounts pairs of the sales bill to strSql and runs none of them, as
    ''' frmPurchase.VoucherInsert does for a purchase. AccID is ByVal; each row takes the next
    ''' number from it, and the tax rows come last.
    ''' </summary>
    Public Sub VoucherInsert(ByVal ID As Integer, ByVal VchTypeID As Integer, ByVal AccID As Integer, ByVal CCId As Integer)
        ' TrDate keeps the day picked in dtpDate but takes its hour, minute and second from the
        ' clock at posting. A bill posted at 14:07:33 is therefore stamped with its chosen day at
        ' 14:07:33, and that one value goes into every row this call appends, the tax rows
        ' included.
        Dim TrDate As Date = dtpDate.Value.Date
        TrDate = TrDate.AddHours(Now.Hour)
        TrDate = TrDate.AddMinutes(Now.Minute)
        TrDate = TrDate.AddSeconds(Now.Second)
        Dim PartyId As Integer
        Dim PartyName As String = ""
        Dim CashTag As Short
        Try
            ' CashTag is 0 only when cboMOP reads exactly "Cash"; Mixed, credit and any other text
            ' give 1. VoucherPair writes it into [Set] of each debit row, and TaxSplitPosting
            ' writes it as Key into [Set] of each AmountD row, while credit rows always get 1.
            If cboMOP.Text = "Cash" Then CashTag = 0 Else CashTag = 1
            ' Cash and Mixed bills debit the cash ledger 3, credit bills the party in txtParty.Tag.
            If cboMOP.Text = "Cash" Or cboMOP.Text = "Mixed" Then
                ' For Cash and Mixed bills PartyName stays empty. VoucherPair then names those
                ' debit rows after their credit side, such as "SALES", and TaxSplitPosting names
                ' its rows "GST COLLECTED".
                PartyId = LI.Cash
            Else
                ' Val gives 0 when the Tag does not read as a number, so a bill with no party
                ' picked is posted against ledger 0 rather than failing here.
                PartyId = CInt(Val(txtParty.Tag))
                ' The party name is kept only for non-cash bills, so only they carry a person's
                ' name on the debit rows.
                PartyName = txtParty.Text
            End If

            ' Tax, other expense and freight get their own pairs. A Mixed bill moves its card, UPI
            ' and credit parts off the cash ledger, and cash keeps the rest.
            Dim Amt As Double = Val(lblTotal.Text) - Val(lblTaxAmt.Text) - Val(txtOtherExpense.Text) - Val(txtFreightCharge.Text)
            ' Example: a total of 1180 with tax 180 and no expense or freight gives Amt 1000. On a
            ' Mixed bill with card 300, UPI 200 and credit 100, Amt drops to 400 on the cash
            ' ledger, and the three parts add back to 1000 across their own pairs.
            If cboMOP.Text = "Mixed" Then Amt = Amt - Val(lblCardAmount.Text) - Val(lblUPIAmount.Text) - Val(lblCreditAmt.Text)
            ' This sales pair is appended for any Amt, even 0 or below, while every other pair
            ' here needs a positive amount. Because it comes first, it always takes the AccID
            ' value the caller passed and the one after it.
            VoucherPair(ID, VchTypeID, TrDate, PartyId, PartyName, LI.Sales, "SALES", Amt, CashTag, CCId, AccID)
            ' Only Mixed bills split the payment, so Cash and credit bills skip straight to
            ' expense, freight and tax.
            If cboMOP.Text = "Mixed" Then
                ' The card part is debited to the ledger id held in lblBankLedger.Tag and named by
                ' its text. A part of 0 or less writes nothing and leaves AccID where it was, so
                ' no numbers are skipped.
                If Val(lblCardAmount.Text) > 0 Then VoucherPair(ID, VchTypeID, TrDate, CInt(Val(lblBankLedger.Tag)), lblBankLedger.Text, LI.Sales, "SALES", Val(lblCardAmount.Text), CashTag, CCId, AccID)
                ' The UPI part works the same way with its own bank ledger label, and it is
                ' appended after the card pair, so it takes the next two numbers.
                If Val(lblUPIAmount.Text) > 0 Then VoucherPair(ID, VchTypeID, TrDate, CInt(Val(lblUPIBankLedger.Tag)), lblUPIBankLedger.Text, LI.Sales, "SALES", Val(lblUPIAmount.Text), CashTag, CCId, AccID)
                ' The credit part of a Mixed bill debits the party in txtParty.Tag directly,
                ' because PartyId already holds the cash ledger for Mixed bills.
                If Val(lblCreditAmt.Text) > 0 Then VoucherPair(ID, VchTypeID, TrDate, CInt(Val(txtParty.Tag)), txtParty.Text, LI.Sales, "SALES", Val(lblCreditAmt.Text), CashTag, CCId, AccID)
            End If
            ' Other expense and freight are credited to their own LI ledgers and debited to
            ' PartyId, so on a Mixed bill they land on the cash ledger. With PartyName empty, the
            ' debit row is named "OTHER EXPENSE" or "FREIGHT CHARGES".
            If Val(txtOtherExpense.Text) > 0 Then VoucherPair(ID, VchTypeID, TrDate, PartyId, PartyName, LI.OtherExpense, "OTHER EXPENSE", Val(txtOtherExpense.Text), CashTag, CCId, AccID)
            If Val(txtFreightCharge.Text) > 0 Then VoucherPair(ID, VchTypeID, TrDate, PartyId, PartyName, LI.FreightCharges, "FREIGHT CHARGES", Val(txtFreightCharge.Text), CashTag, CCId, AccID)

            ' Tax rows are written only when chkTax is ticked and lblTaxAmt is above 0. The
            ' amounts posted come from the grid's per-row tax cells, not from lblTaxAmt, which
            ' only decides whether the call happens.
            If chkTax.Checked = True Then
                ' AccID is handed over by value after the earlier pairs have moved it, so the tax
                ' rows continue the numbering. TaxSplitPosting's own increments stay inside it,
                ' and this Sub never changes the caller's AccID.
                If Val(lblTaxAmt.Text) > 0 Then TaxSplitPosting(ID, VchTypeID, TrDate, "To Sales,GST Collected", PartyId, CashTag, AccID, CCId)
            End If
        Catch ex As Exception
            ' Any exception, such as CInt overflowing on a huge Tag value, is shown in a message
            ' box and swallowed. The caller gets no signal, and strSql keeps the rows appended
            ' before the failure.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one pair to strSql: DrLID debited and CrLID credited with the same amount, and moves
    ''' AccID past both rows. A debit row with no name (cash) is named after what it pays for.
    ''' </summary>
    Private Sub VoucherPair(ByVal ID As Integer, ByVal VchTypeID As Integer, ByVal TrDate As Date, ByVal DrLID As Integer, ByVal DrName As String, ByVal CrLID As Integer, ByVal CrName As String, ByVal Amount As Double, ByVal CashTag As Short, ByVal CCId As Integer, ByRef AccID As Integer)
        ' Only the debit row can be renamed this way; the credit row always uses CrName, which
        ' VoucherInsert passes as a fixed word.
        If DrName = "" Then DrName = CrName
        ' Each single quote is doubled so that a value such as 12'A stays one SQL string literal.
        ' Both strings are escaped once and reused by the two rows.
        Dim InvNo As String = Replace(txtInvNo.Text, "'", "''")
        Dim Narration As String = Replace(txtNarration.Text, "'", "''")
        ' In the debit row, AccountID takes the incoming AccID, DrLID holds the debited ledger
        ' marked 'Dr', CrLID holds the other side, and the amount goes to AmountD. VchId and RefId
        ' both get ID. TrDate and Amount are turned into text by VB's default conversion, so their
        ' format follows the current culture.
        Dim strLine As String = "INSERT INTO [tblAccounts] " _
            & "([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID]," _
            & "[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " _
            & "VALUES(" & AccID & "," & ID & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & TrDate & "'," _
            & DrLID & ",'Dr'," & CrLID & ",'To Sales,GST Collected','" & Replace(DrName, "'", "''") & "'," & Amount & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value _
            & ",'" & Narration & "'," & CashTag & "," & CCId & "," & ID & ",'To Sales')"
        ' strSql is a field of the form that collects the whole batch, one statement per
        ' CRLF-separated line. Nothing runs here, so the order of calls fixes the order of rows.
        strSql = strSql & strLine & vbCrLf
        ' AccID is ByRef, so the caller's counter moves too. Entering at 100, the debit row gets
        ' 100, the credit row 101, and the caller continues at 102.
        AccID = AccID + 1
        ' The credit row swaps the ledger columns: DrLID holds CrLID marked 'Cr', and CrLID holds
        ' the debited ledger. The amount moves to AmountC, and [Set] is fixed at 1 instead of
        ' CashTag.
        strLine = "INSERT INTO [tblAccounts] " _
            & "([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID]," _
            & "[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " _
            & "VALUES(" & AccID & "," & ID & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & TrDate & "'," _
            & CrLID & ",'Cr'," & DrLID & ",'To Sales,GST Collected','" & CrName & "'," & Amount & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value _
            & ",'" & Narration & "',1," & CCId & "," & ID & ",'To Sales')"
        ' The credit row is appended right after its debit row, so every pair occupies two
        ' adjacent lines of strSql.
        strSql = strSql & strLine & vbCrLf
        AccID = AccID + 1
    End Sub

    ''' <summary>
    ''' Sums the tax amounts of the grid's item rows into buckets by rate, then appends two
    ''' tblAccounts rows for each bucket whose total is above 0. The buckets go in a fixed order:
    ''' GST 28, 18, 12, 5 and other; CGST 14, 9, 6, 2.5 and other; SGST at the same rates; CSGST
    ''' last. LID1 is the party-side ledger, and Key goes into [Set] of each AmountD row. AccId is
    ''' ByVal, so the numbers it hands out end here.
    ''' </summary>
    Sub TaxSplitPosting(ByVal ID As Integer, ByVal VchTypeID As Integer, ByVal VchDate As Date, ByVal Particulars As String, ByVal LID1 As Integer, ByVal Key As Integer, ByVal AccId As Integer, ByVal CCId As Integer)
        ' Each bucket starts at 0 and only changes inside the loop. A bucket that stays at 0, or
        ' whose rows add up to a negative total, writes no rows and uses no numbers.
        Dim vGst28 As Double
        Dim vGst18 As Double
        Dim vGst12 As Double
        Dim vGst5 As Double
        Dim vGstO As Double
        Dim vCgst14 As Double
        Dim vCgst9 As Double
        Dim vCgst6 As Double
        Dim vCgst2_5 As Double
        Dim vCgstO As Double
        Dim vSgst14 As Double
        Dim vSgst9 As Double
        Dim vSgst6 As Double
        Dim vSgst2_5 As Double
        Dim vSgstO As Double
        Dim vCsgst As Double
        Dim CgstLn As String
        Dim Party As String
        Dim LID As Integer

        ' The loop runs from row 1 to grd.Rows - 2, leaving out row 0 and the last row. A grid
        ' with two rows or fewer adds nothing, so no tax rows are written.
        For i = 1 To grd.Rows - 2

            ' A row whose IPer is 28, 18, 12 or 5 adds its IAmt to that rate's bucket; any other
            ' value, including 0 or blank, sends IAmt to vGstO. A row at 18 with IAmt 90 adds 90
            ' to vGst18, while a row at 3 with IAmt 30 adds 30 to vGstO.
            If Val(grd.Cell(i, IPer).Text) = 28 Or Val(grd.Cell(i, IPer).Text) = 18 _
            Or Val(grd.Cell(i, IPer).Text) = 12 Or Val(grd.Cell(i, IPer).Text) = 5 Then 'GST
                ' At most one of these four tests can match a row, since its rate equals exactly
                ' one of the listed values.
                If Val(grd.Cell(i, IPer).Text) = 28 Then
                    vGst28 = vGst28 + Val(grd.Cell(i, IAmt).Text)
                End If
                If Val(grd.Cell(i, IPer).Text) = 18 Then
                    vGst18 = vGst18 + Val(grd.Cell(i, IAmt).Text)
                End If
                If Val(grd.Cell(i, IPer).Text) = 12 Then
                    vGst12 = vGst12 + Val(grd.Cell(i, IAmt).Text)
                End If
                If Val(grd.Cell(i, IPer).Text) = 5 Then
                    vGst5 = vGst5 + Val(grd.Cell(i, IAmt).Text)
                End If
            Else
                vGstO = vGstO + Val(grd.Cell(i, IAmt).Text)
            End If

            ' CGST is bucketed on 14, 9, 6 and 2.5. Val always reads a period as the decimal
            ' point, so the text "2.5" equals 2.5 here whatever the culture. Any other rate goes
            ' to vCgstO.
            If Val(grd.Cell(i, CPer).Text) = 14 Or Val(grd.Cell(i, CPer).Text) = 9 _
            Or Val(grd.Cell(i, CPer).Text) = 6 Or Val(grd.Cell(i, CPer).Text) = 2.5 Then 'CGST
                If Val(grd.Cell(i, CPer).Text) = 14 Then
                    vCgst14 = vCgst14 + Val(grd.Cell(i, CAmt).Text)
                End If
                If Val(grd.Cell(i, CPer).Text) = 9 Then
                    vCgst9 = vCgst9 + Val(grd.Cell(i, CAmt).Text)
                End If
                If Val(grd.Cell(i, CPer).Text) = 6 Then
                    vCgst6 = vCgst6 + Val(grd.Cell(i, CAmt).Text)
                End If
                If Val(grd.Cell(i, CPer).Text) = 2.5 Then
                    vCgst2_5 = vCgst2_5 + Val(grd.Cell(i, CAmt).Text)
                End If
            Else
                vCgstO = vCgstO + Val(grd.Cell(i, CAmt).Text)
            End If

            ' SGST is bucketed from SPer and SAmt independently of CGST, so one row can fall into
            ' different buckets for each tax.
            If Val(grd.Cell(i, SPer).Text) = 14 Or Val(grd.Cell(i, SPer).Text) = 9 _
            Or Val(grd.Cell(i, SPer).Text) = 6 Or Val(grd.Cell(i, SPer).Text) = 2.5 Then 'SGST
                If Val(grd.Cell(i, SPer).Text) = 14 Then
                    vSgst14 = vSgst14 + Val(grd.Cell(i, SAmt).Text)
                End If
                If Val(grd.Cell(i, SPer).Text) = 9 Then
                    vSgst9 = vSgst9 + Val(grd.Cell(i, SAmt).Text)
                End If
                If Val(grd.Cell(i, SPer).Text) = 6 Then
                    vSgst6 = vSgst6 + Val(grd.Cell(i, SAmt).Text)
                End If
                If Val(grd.Cell(i, SPer).Text) = 2.5 Then
                    vSgst2_5 = vSgst2_5 + Val(grd.Cell(i, SAmt).Text)
                End If
            Else
                vSgstO = vSgstO + Val(grd.Cell(i, SAmt).Text)
            End If

            'CSGST
            If Val(grd.Cell(i, CSPer).Text) <> 0 Then
                ' CSGST has a single bucket and, unlike the others, skips rows whose CSPer is 0. A
                ' CSAmt on a row with no CSPer is therefore not counted.
                vCsgst = vCsgst + Val(grd.Cell(i, CSAmt).Text)
            End If
        Next
        ' CgstLn is written to Particulars1 of every AmountC row, so the tax side of each pair
        ' always carries this name.
        CgstLn = "GST COLLECTED"
        ' Party uses the same Cash/Mixed test as VoucherInsert. Those bills get "GST COLLECTED" on
        ' both rows of a pair, while credit bills get the party name with its quotes doubled on
        ' the AmountD row.
        If cboMOP.Text = "Cash" Or cboMOP.Text = "Mixed" Then
            Party = CgstLn
        Else
            Party = Replace(txtParty.Text, "'", "''")
        End If

        ' These are escaped once and reused by all the blocks below.
        Dim InvNo As String = Replace(txtInvNo.Text, "'", "''")
        Dim Narration As String = Replace(txtNarration.Text, "'", "''")

        ' Every block below assigns LID before using it, so this starting value never reaches a
        ' row.
        LID = SPer

        ' This 28% GST block sets the row layout that every later block repeats. The first row has
        ' DrLID = LID1, CrLID = LID, the amount in AmountD, Party in Particulars1 and Key in
        ' [Set]. Its column list is ordered differently from VoucherPair's, with VchId near the
        ' end, and the values follow that same order.
        If vGst28 > 0 Then
            LID = Pak
            Dim strLine As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID1 & ",'Cr'," & LID & ",'" & Particulars & "','" & Party & "'," & _
            vGst28 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & "," & Key & "," & CCId & "," & ID & ",'To Sales')"
            ' Both rows of a tax pair carry 'Cr' in DrCr; which side a row is on shows only in
            ' whether AmountD or AmountC is filled.
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
            ' The second row swaps the ledgers so that DrLID = LID and CrLID = LID1. It puts the
            ' same total in AmountC, with CgstLn in Particulars1 and [Set] fixed at 1.
            strLine = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID & ",'Cr'," & LID1 & ",'" & Particulars & "','" & CgstLn & "'," & _
            vGst28 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & ",1," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            ' Numbering example: entering with AccId 104, a bill with only 28% and 18% GST gets
            ' rows 104 and 105 here and 106 and 107 in the next block. Skipped buckets take no
            ' numbers, so the rows stay consecutive.
            AccId = AccId + 1
        End If

        ' The 18% GST total is posted against LID QtS, with the same two-row layout as the 28%
        ' block.
        If vGst18 > 0 Then
            LID = QtS
            Dim strLine As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID1 & ",'Cr'," & LID & ",'" & Particulars & "','" & Party & "'," & _
            vGst18 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & "," & Key & "," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
            strLine = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID & ",'Cr'," & LID1 & ",'" & Particulars & "','" & CgstLn & "'," & _
            vGst18 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & ",1," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
        End If

        ' The 12% GST total is posted against LID QtM.
        If vGst12 > 0 Then
            LID = QtM
            Dim strLine As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID1 & ",'Cr'," & LID & ",'" & Particulars & "','" & Party & "'," & _
            vGst12 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & "," & Key & "," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
            strLine = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID & ",'Cr'," & LID1 & ",'" & Particulars & "','" & CgstLn & "'," & _
            vGst12 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & ",1," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
        End If

        ' The 5% GST total is posted against LID Mnf.
        If vGst5 > 0 Then
            LID = Mnf
            Dim strLine As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID1 & ",'Cr'," & LID & ",'" & Particulars & "','" & Party & "'," & _
            vGst5 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & "," & Key & "," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
            strLine = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID & ",'Cr'," & LID1 & ",'" & Particulars & "','" & CgstLn & "'," & _
            vGst5 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & ",1," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
        End If

        ' GST outside the four listed rates is posted against LID 66, which is set directly in
        ' this block. It also collects IAmt from rows whose IPer is 0 or blank, but it writes rows
        ' only when that sum is above 0.
        If vGstO > 0 Then
            LID = 66
            Dim strLine As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID1 & ",'Cr'," & LID & ",'" & Particulars & "','" & Party & "'," & _
            vGstO & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & "," & Key & "," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
            strLine = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID & ",'Cr'," & LID1 & ",'" & Particulars & "','" & CgstLn & "'," & _
            vGstO & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & ",1," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
        End If

        ' The CGST blocks follow the same pattern; the 14% total is posted against LID bdl.
        If vCgst14 > 0 Then
            LID = bdl
            Dim strLine As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID1 & ",'Cr'," & LID & ",'" & Particulars & "','" & Party & "'," & _
            vCgst14 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & "," & Key & "," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
            strLine = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID & ",'Cr'," & LID1 & ",'" & Particulars & "','" & CgstLn & "'," & _
            vCgst14 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & ",1," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
        End If

        ' The 9% CGST total is posted against LID com.
        If vCgst9 > 0 Then
            LID = com
            Dim strLine As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID1 & ",'Cr'," & LID & ",'" & Particulars & "','" & Party & "'," & _
            vCgst9 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & "," & Key & "," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
            strLine = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID & ",'Cr'," & LID1 & ",'" & Particulars & "','" & CgstLn & "'," & _
            vCgst9 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & ",1," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
        End If

        ' From here on, each block sets its LID directly; the 6% CGST total uses 46.
        If vCgst6 > 0 Then
            LID = 46
            Dim strLine As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID1 & ",'Cr'," & LID & ",'" & Particulars & "','" & Party & "'," & _
            vCgst6 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & "," & Key & "," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
            strLine = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID & ",'Cr'," & LID1 & ",'" & Particulars & "','" & CgstLn & "'," & _
            vCgst6 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & ",1," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
        End If

        ' The 2.5% CGST total uses LID 47.
        If vCgst2_5 > 0 Then
            LID = 47
            Dim strLine As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID1 & ",'Cr'," & LID & ",'" & Particulars & "','" & Party & "'," & _
            vCgst2_5 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & "," & Key & "," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
            strLine = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID & ",'Cr'," & LID1 & ",'" & Particulars & "','" & CgstLn & "'," & _
            vCgst2_5 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & ",1," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
        End If

        ' CGST at any unlisted rate, including rows with CPer 0, is summed here and posted against
        ' LID 67.
        If vCgstO > 0 Then
            LID = 67
            Dim strLine As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID1 & ",'Cr'," & LID & ",'" & Particulars & "','" & Party & "'," & _
            vCgstO & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & "," & Key & "," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
            strLine = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID & ",'Cr'," & LID1 & ",'" & Particulars & "','" & CgstLn & "'," & _
            vCgstO & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & ",1," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
        End If

        ' The SGST blocks use LIDs 48, 49, 50 and 51 for 14, 9, 6 and 2.5, in that order.
        If vSgst14 > 0 Then
            LID = 48
            Dim strLine As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID1 & ",'Cr'," & LID & ",'" & Particulars & "','" & Party & "'," & _
            vSgst14 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & "," & Key & "," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
            strLine = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID & ",'Cr'," & LID1 & ",'" & Particulars & "','" & CgstLn & "'," & _
            vSgst14 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & ID & ",1," & _
            CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
        End If

        If vSgst9 > 0 Then
            LID = 49
            Dim strLine As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID1 & ",'Cr'," & LID & ",'" & Particulars & "','" & Party & "'," & _
            vSgst9 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & "," & Key & "," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
            strLine = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID & ",'Cr'," & LID1 & ",'" & Particulars & "','" & CgstLn & "'," & _
            vSgst9 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & ",1," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
        End If

        If vSgst6 > 0 Then
            LID = 50
            Dim strLine As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID1 & ",'Cr'," & LID & ",'" & Particulars & "','" & Party & "'," & _
            vSgst6 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & "," & Key & "," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
            strLine = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID & ",'Cr'," & LID1 & ",'" & Particulars & "','" & CgstLn & "'," & _
            vSgst6 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & ",1," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
        End If

        If vSgst2_5 > 0 Then
            LID = 51
            Dim strLine As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID1 & ",'Cr'," & LID & ",'" & Particulars & "','" & Party & "'," & _
            vSgst2_5 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & "," & Key & "," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
            strLine = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID & ",'Cr'," & LID1 & ",'" & Particulars & "','" & CgstLn & "'," & _
            vSgst2_5 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & ",1," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
        End If

        ' SGST at any unlisted rate is posted against LID 68.
        If vSgstO > 0 Then
            LID = 68
            Dim strLine As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID1 & ",'Cr'," & LID & ",'" & Particulars & "','" & Party & "'," & _
            vSgstO & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & "," & Key & "," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
            strLine = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID & ",'Cr'," & LID1 & ",'" & Particulars & "','" & CgstLn & "'," & _
            vSgstO & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & ",1," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
        End If

        ' CSGST comes last and is posted against LID 64. Sixteen blocks write at most two rows
        ' each, so one call uses at most the numbers AccId through AccId + 31.
        If vCsgst > 0 Then
            LID = 64
            Dim strLine As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID1 & ",'Cr'," & LID & ",'" & Particulars & "','" & Party & "'," & _
            vCsgst & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & "," & Key & "," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
            strLine = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID & ",'Cr'," & LID1 & ",'" & Particulars & "','" & CgstLn & "'," & _
            vCsgst & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & ",1," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            ' This increment stays local to the method; the caller's counter is not moved by any
            ' of the tax rows.
            AccId = AccId + 1
        End If

    End Sub

End Class
