Partial Public Class frmPurchase

    ''' <summary>
    ''' Builds the ledger postings for the tax columns of the purchase grid, but does not run them.
    ''' It first totals each tax column by rate. Then, for every total above zero, it appends to the
    ''' form-level strSql one debit INSERT and one matching credit INSERT into tblAccounts. ID is
    ''' written as both VchId and RefId, and LID2 is the counter ledger of every pair. AccID is the
    ''' first AccountID to use, and Dual becomes the Set value of each credit row. Nothing in this
    ''' method executes strSql.
    ''' </summary>
    Public Sub TaxSplitPosting(ID As Integer, VchTypeID As Integer, VchDate As Date, Particulars As String, LID2 As Integer, Dual As Integer, AccID As Integer, CCId As Integer)
        Dim VT28 As Double = 0 ' GST 28%:2 14
        Dim VT18 As Double = 0 ' GST 18%:2 9 
        Dim VT12 As Double = 0 ' GST 12%:2 6
        Dim VT5 As Double = 0 'GST 5%:2 2.5
        Dim VT14 As Double = 0 'CGST 14%:3 7
        Dim VT9 As Double = 0 'CGST 9%:3 4.5
        Dim VT6 As Double = 0 'CGST 6%:3 3
        Dim VT2_5 As Double = 0 'CGST 2.5%: 3 1.25
        Dim SVT14 As Double = 0 'SGST 14%
        Dim SVT9 As Double = 0 'SGST 9%
        Dim SVT6 As Double = 0 'SGST 6%
        Dim SVT2_5 As Double = 0 'SGST 2.5%
        Dim NT As Double = 0 'Non Taxable Amount
        Dim CNT As Double = 0 ' Pure Non Taxable CGST amount
        Dim STNT As Double = 0 ' Pure Non Taxable SGST amount
        ' TaxF holds the ledger ID of the bucket being posted. Its starting value from Amt never
        ' reaches the SQL, because every posting block assigns TaxF before it builds its
        ' statements.
        Dim TaxF As Integer = Amt
        ' Part1 is the Particulars1 text of every debit row, and Part2 is the Particulars1 text of
        ' every credit row.
        Dim Part1 As String = "GST PAID"
        Dim Part2 As String
        Dim CS As Double = 0 ' Cess Amt
        ' Single quotes are doubled in user text that is later placed inside quoted SQL literals.
        ' For example, an invoice number A'B becomes A''B, so the literal does not end at the
        ' embedded quote.
        Dim InvNoText As String = txtInvNo.Text.Replace("'", "''")
        Dim NarrationText As String = txtNarration.Text.Replace("'", "''")
        ' If() turns a Nothing Particulars into an empty string first, so Replace is never called
        ' on Nothing.
        Particulars = If(Particulars, "").Replace("'", "''")
        ' For a cash purchase, the credit rows carry the same GST PAID text as the debit rows. For
        ' any other mode of payment, they carry the party name from txtParty, with quotes doubled
        ' the same way.
        If cboMOP.Text = "Cash" Then
            Part2 = Part1
        Else
            Part2 = txtParty.Text.Replace("'", "''")
        End If

        ' Only rows 1 through grd.Rows - 2 are read, so row 0 and the last row are never totalled.
        ' With two rows or fewer the loop body does not run: every total stays 0 and no SQL is
        ' appended.
        For i = 1 To grd.Rows - 2
            ' Val returns 0 for blank or non-numeric text, so such a row falls to the non-taxable
            ' total. Only the exact rates 28, 18, 12 and 5 are bucketed. A row with IPer 12 and
            ' IAmt 250.5 adds 250.5 to VT12, while a row whose IPer is 0, blank or 3 adds its IAmt
            ' to NT instead.
            If (Val(grd.Cell(i, IPer).Text) = 28) Or (Val(grd.Cell(i, IPer).Text) = 18) Or (Val(grd.Cell(i, IPer).Text) = 12) Or (Val(grd.Cell(i, IPer).Text) = 5) Then
                If (Val(grd.Cell(i, IPer).Text) = 28) Then
                    VT28 = VT28 + Val(grd.Cell(i, IAmt).Text)
                End If
                If (Val(grd.Cell(i, IPer).Text) = 18) Then
                    VT18 = VT18 + Val(grd.Cell(i, IAmt).Text)
                End If
                If (Val(grd.Cell(i, IPer).Text) = 12) Then
                    VT12 = VT12 + Val(grd.Cell(i, IAmt).Text)
                End If
                If (Val(grd.Cell(i, IPer).Text) = 5) Then
                    VT5 = VT5 + Val(grd.Cell(i, IAmt).Text)
                End If
            Else
                ' NT therefore collects the IAmt of every row whose percent is not one of the four
                ' listed rates, including rows at 0.
                NT = NT + Val(grd.Cell(i, IAmt).Text)
            End If

            ' The CGST column is bucketed by 14, 9, 6 and 2.5, independently of the IPer column,
            ' so one row can add to VT18 and VT9 in the same pass. The comparison with 2.5 is
            ' exact because 2.5 is representable as a Double, so Val("2.5") equals the literal.
            If (Val(grd.Cell(i, CPer).Text) = 14 Or Val(grd.Cell(i, CPer).Text) = 9 Or Val(grd.Cell(i, CPer).Text) = 6 Or Val(grd.Cell(i, CPer).Text) = 2.5) Then
                If (Val(grd.Cell(i, CPer).Text) = 14) Then
                    VT14 = VT14 + Val(grd.Cell(i, CAmt).Text)
                End If
                If (Val(grd.Cell(i, CPer).Text) = 9) Then
                    VT9 = VT9 + Val(grd.Cell(i, CAmt).Text)
                End If
                If (Val(grd.Cell(i, CPer).Text) = 6) Then
                    VT6 = VT6 + Val(grd.Cell(i, CAmt).Text)
                End If
                If (Val(grd.Cell(i, CPer).Text) = 2.5) Then
                    VT2_5 = VT2_5 + Val(grd.Cell(i, CAmt).Text)
                End If
            Else
                ' Any CGST amount on a row whose CPer is not one of the four rates goes to CNT,
                ' even when that amount is non-zero.
                CNT = CNT + Val(grd.Cell(i, CAmt).Text)
            End If

            ' The SGST column repeats the CGST bucketing, reading SPer and SAmt and adding into
            ' the SVT totals.
            If (Val(grd.Cell(i, SPer).Text) = 14 Or Val(grd.Cell(i, SPer).Text) = 9 Or Val(grd.Cell(i, SPer).Text) = 6 Or Val(grd.Cell(i, SPer).Text) = 2.5) Then
                If (Val(grd.Cell(i, SPer).Text) = 14) Then
                    SVT14 = SVT14 + Val(grd.Cell(i, SAmt).Text)
                End If
                If (Val(grd.Cell(i, SPer).Text) = 9) Then
                    SVT9 = SVT9 + Val(grd.Cell(i, SAmt).Text)
                End If
                If (Val(grd.Cell(i, SPer).Text) = 6) Then
                    SVT6 = SVT6 + Val(grd.Cell(i, SAmt).Text)
                End If
                If (Val(grd.Cell(i, SPer).Text) = 2.5) Then
                    SVT2_5 = SVT2_5 + Val(grd.Cell(i, SAmt).Text)
                End If
            Else
                ' STNT mirrors CNT for SGST. For example, a row with SPer 0 and SAmt 40 adds 40
                ' here.
                STNT = STNT + Val(grd.Cell(i, SAmt).Text)
            End If
            ' Cess is not split by rate. Any non-zero CSPer adds that row's CSAmt to CS, and a
            ' zero or blank CSPer skips the amount even if CSAmt holds a value.
            If (Val(grd.Cell(i, CSPer).Text) = 0) Then
                ' No cessAmt
            Else
                ' Rows at different cess rates merge into this single total, so cess is always
                ' posted as at most one pair.
                CS = CS + Val(grd.Cell(i, CSAmt).Text)
            End If
        Next
        ' Every block below follows the same pattern. Only a total greater than zero emits
        ' anything, so zero and negative totals produce no rows. Each emitted total produces
        ' exactly two rows with consecutive AccountIDs.
        If VT28 > 0 Then
            ' TaxF is the fixed ledger ID for this bucket. It goes into DrLID of the debit row and
            ' CrLID of the credit row, the reverse of where LID2 is placed.
            TaxF = 52
            ' Debit row: DrLID is TaxF, CrLID is LID2, the total goes to AmountD, Particulars1 is
            ' Part1 and Set is the literal 1. SalesManID comes from cboSalesMan's selected item
            ' cast to ValueDescriptionPair, so an item must be selected before this method runs.
            ' Each statement ends with vbCrLf, which puts it on its own line within strSql.
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID]," &
            "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
            TaxF & ",'Dr'," & LID2 & ",'" & Particulars &
            "','" & Part1 & "'," & VT28 & "," &
            CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "',1," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            ' AccID is advanced after each INSERT so that the debit row and the credit row get
            ' different AccountIDs.
            AccID += 1
            ' Credit row: the ledgers swap, so DrLID is LID2 and CrLID is TaxF. The same total
            ' goes to AmountC, Particulars1 is Part2 and Set takes the Dual argument. The debit
            ' and credit of each bucket therefore carry equal amounts.
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID]," &
                       "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
                       LID2 & ",'Cr'," & TaxF & ",'" & Particulars &
                       "','" & Part2 & "'," & VT28 & "," &
                       CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "'," & Dual & "," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            ' After the pair, AccID points at the next free ID for the following block. AccID is a
            ' ByVal parameter, so these increments are not visible to the caller after the method
            ' returns.
            AccID += 1
        End If

        'GST 18 %
        If VT18 > 0 Then
            ' For example, with AccID starting at 100 and only VT28 and VT18 above zero, the 28%
            ' rows get AccountIDs 100 and 101 and these 18% rows get 102 and 103. When VT28 is
            ' zero, these rows take 100 and 101 instead.
            TaxF = 53
            ' The 18% pair differs from the 28% pair only in TaxF and the amount; every other
            ' column is filled the same way in each block.
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID]," &
            "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
            TaxF & ",'Dr'," & LID2 & ",'" & Particulars &
            "','" & Part1 & "'," & VT18 & "," &
            CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "',1," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID]," &
                       "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
                       LID2 & ",'Cr'," & TaxF & ",'" & Particulars &
                       "','" & Part2 & "'," & VT18 & "," &
                       CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "'," & Dual & "," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
        End If

        'GST 12%
        If VT12 > 0 Then
            ' The 12% total is posted against TaxF 54, with the same debit and credit layout as
            ' the blocks above.
            TaxF = 54
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID]," &
            "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
            TaxF & ",'Dr'," & LID2 & ",'" & Particulars &
            "','" & Part1 & "'," & VT12 & "," &
            CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "',1," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID]," &
                       "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
                       LID2 & ",'Cr'," & TaxF & ",'" & Particulars &
                       "','" & Part2 & "'," & VT12 & "," &
                       CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "'," & Dual & "," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
        End If

        'GST 5%
        If VT5 > 0 Then
            ' The 5% bucket, TaxF 55, is the last of the GST-rate blocks. The blocks run in a
            ' fixed order, so AccountIDs are handed out to the GST rates first, then to the GST
            ' non-taxable total, CGST, CGST non-taxable, SGST, SGST non-taxable and finally cess.
            TaxF = 55
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID]," &
            "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
            TaxF & ",'Dr'," & LID2 & ",'" & Particulars &
            "','" & Part1 & "'," & VT5 & "," &
            CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "',1," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID]," &
                       "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
                       LID2 & ",'Cr'," & TaxF & ",'" & Particulars &
                       "','" & Part2 & "'," & VT5 & "," &
                       CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "'," & Dual & "," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
        End If


        'Non Taxable Amount of GST
        If NT > 0 Then
            ' NT is posted against TaxF 69 like a tax bucket, so the IAmt values of rows at 0 or
            ' at unlisted rates still get a debit and credit pair rather than being dropped.
            TaxF = 69
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID]," &
            "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
            TaxF & ",'Dr'," & LID2 & ",'" & Particulars &
            "','" & Part1 & "'," & NT & "," &
            CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "',1," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID]," &
                       "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
                       LID2 & ",'Cr'," & TaxF & ",'" & Particulars &
                       "','" & Part2 & "'," & NT & "," &
                       CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "'," & Dual & "," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
        End If

        'CGST RATE 14%
        If VT14 > 0 Then
            ' CGST totals use TaxF 56 to 59, separate from the GST-rate ledgers. A single row with
            ' IPer 28, CPer 14 and SPer 14 therefore yields three pairs: one under 52, one under
            ' 56 and one under 60.
            TaxF = 56
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID]," &
            "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
            TaxF & ",'Dr'," & LID2 & ",'" & Particulars &
            "','" & Part1 & "'," & VT14 & "," &
            CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "',1," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID]," &
                       "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
                       LID2 & ",'Cr'," & TaxF & ",'" & Particulars &
                       "','" & Part2 & "'," & VT14 & "," &
                       CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "'," & Dual & "," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
        End If

        'CGST RATE 9%
        If VT9 > 0 Then
            ' 9% CGST is posted under TaxF 57. For example, a row with CAmt 45 at CPer 9 gives
            ' AmountD 45 on the debit row and AmountC 45 on the credit row.
            TaxF = 57
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID]," &
            "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
            TaxF & ",'Dr'," & LID2 & ",'" & Particulars &
            "','" & Part1 & "'," & VT9 & "," &
            CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "',1," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID]," &
                       "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
                       LID2 & ",'Cr'," & TaxF & ",'" & Particulars &
                       "','" & Part2 & "'," & VT9 & "," &
                       CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "'," & Dual & "," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
        End If

        'CGST RATE 6%
        If VT6 > 0 Then
            ' Amounts from several rows at the same rate are posted as one pair. For example, two
            ' rows at CPer 6 with CAmt 30 and 12 give a single pair of 42 under TaxF 58.
            TaxF = 58
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID]," &
            "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
            TaxF & ",'Dr'," & LID2 & ",'" & Particulars &
            "','" & Part1 & "'," & VT6 & "," &
            CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "',1," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID]," &
                       "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
                       LID2 & ",'Cr'," & TaxF & ",'" & Particulars &
                       "','" & Part2 & "'," & VT6 & "," &
                       CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "'," & Dual & "," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
        End If

        'CGST RATE 2.5%
        If VT2_5 > 0 Then
            ' 2.5% CGST uses TaxF 59. This bucket catches only CPer values whose Val is exactly
            ' 2.5.
            TaxF = 59
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID]," &
            "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
            TaxF & ",'Dr'," & LID2 & ",'" & Particulars &
            "','" & Part1 & "'," & VT2_5 & "," &
            CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "',1," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID]," &
                       "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
                       LID2 & ",'Cr'," & TaxF & ",'" & Particulars &
                       "','" & Part2 & "'," & VT2_5 & "," &
                       CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "'," & Dual & "," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
        End If

        'Non Taxable Amount of CGST
        If CNT > 0 Then
            ' CNT goes to TaxF 70, so CGST amounts at unlisted rates are still posted instead of
            ' being left out of the voucher.
            TaxF = 70
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID]," &
            "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
            TaxF & ",'Dr'," & LID2 & ",'" & Particulars &
            "','" & Part1 & "'," & CNT & "," &
            CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "',1," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID]," &
                       "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
                       LID2 & ",'Cr'," & TaxF & ",'" & Particulars &
                       "','" & Part2 & "'," & CNT & "," &
                       CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "'," & Dual & "," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
        End If

        'SGST RATE 14%
        If SVT14 > 0 Then
            ' The SGST buckets mirror the CGST ones with TaxF 60 to 63, and they are appended only
            ' after all CGST pairs, so their AccountIDs come later.
            TaxF = 60
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID]," &
            "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
            TaxF & ",'Dr'," & LID2 & ",'" & Particulars &
            "','" & Part1 & "'," & SVT14 & "," &
            CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "',1," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID]," &
                       "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
                       LID2 & ",'Cr'," & TaxF & ",'" & Particulars &
                       "','" & Part2 & "'," & SVT14 & "," &
                       CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "'," & Dual & "," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
        End If

        'SGST RATE 9%
        If SVT9 > 0 Then
            ' 9% SGST uses TaxF 61. A row with SPer 9 and SAmt 45 gives one pair of 45 here,
            ' matching its CGST pair under 57.
            TaxF = 61
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID]," &
            "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
            TaxF & ",'Dr'," & LID2 & ",'" & Particulars &
            "','" & Part1 & "'," & SVT9 & "," &
            CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "',1," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID]," &
                       "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
                       LID2 & ",'Cr'," & TaxF & ",'" & Particulars &
                       "','" & Part2 & "'," & SVT9 & "," &
                       CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "'," & Dual & "," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
        End If


        'SGST RATE 6%
        If SVT6 > 0 Then
            ' 6% SGST uses TaxF 62 and totals SAmt over every row whose SPer is exactly 6.
            TaxF = 62
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID]," &
            "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
            TaxF & ",'Dr'," & LID2 & ",'" & Particulars &
            "','" & Part1 & "'," & SVT6 & "," &
            CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "',1," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID]," &
                       "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
                       LID2 & ",'Cr'," & TaxF & ",'" & Particulars &
                       "','" & Part2 & "'," & SVT6 & "," &
                       CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "'," & Dual & "," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
        End If

        'SGST RATE 2.5%
        If SVT2_5 > 0 Then
            ' 2.5% SGST uses TaxF 63. Like its CGST counterpart, it depends on the exact Double
            ' match with 2.5.
            TaxF = 63
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID]," &
            "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
            TaxF & ",'Dr'," & LID2 & ",'" & Particulars &
            "','" & Part1 & "'," & SVT2_5 & "," &
            CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "',1," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID]," &
                       "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
                       LID2 & ",'Cr'," & TaxF & ",'" & Particulars &
                       "','" & Part2 & "'," & SVT2_5 & "," &
                       CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "'," & Dual & "," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
        End If

        'Non Taxable Amount of SGST
        If STNT > 0 Then
            ' STNT uses TaxF 71, the SGST counterpart of CNT at 70, and it is the last
            ' rate-derived total before cess.
            TaxF = 71
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID]," &
            "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
            TaxF & ",'Dr'," & LID2 & ",'" & Particulars &
            "','" & Part1 & "'," & STNT & "," &
            CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "',1," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID]," &
                       "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
                       LID2 & ",'Cr'," & TaxF & ",'" & Particulars &
                       "','" & Part2 & "'," & STNT & "," &
                       CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "'," & Dual & "," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
        End If

        'Cess Rate
        If CS > 0 Then
            ' Cess is posted last, as one pair under TaxF 65 for the summed CS, so its AccountIDs
            ' are the highest this method writes.
            TaxF = 65
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountD],[SalesManID]," &
            "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
            TaxF & ",'Dr'," & LID2 & ",'" & Particulars &
            "','" & Part1 & "'," & CS & "," &
            CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "',1," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            AccID += 1
            ' Like every credit row here, this one sets Particulars2 to 'By Purchase' and repeats
            ' ID as RefId, which ties both rows of each pair to the same purchase ID.
            strSql &= "INSERT INTO [tblAccounts] ([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1],[AmountC],[SalesManID]," &
                       "[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) VALUES(" & AccID & "," & ID & ",'" & InvNoText & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & "','" & VchDate & "'," &
                       LID2 & ",'Cr'," & TaxF & ",'" & Particulars &
                       "','" & Part2 & "'," & CS & "," &
                       CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & NarrationText & "'," & Dual & "," & CCId & "," & ID & ",'By Purchase')" & vbCrLf
            ' This final increment leaves AccID one past the last row written, but only inside
            ' this method.
            AccID += 1

        End If

    End Sub
End Class
