' Builds the ledger rows for a purchase voucher as SQL INSERT text and appends them to the shared
' strSql buffer instead of executing them. VoucherInsert reads the form's controls (date, mode of
' payment, party, totals, expense boxes, salesman) and writes one debit/credit pair for the net
' purchase. It then writes one more pair each for other expense, freight and customs duty when
' those boxes hold a positive value. GST tax rows are passed to TaxSplitPosting along with the
' next free account ID. SqlText doubles apostrophes in free text before that text goes inside the
' quoted SQL literals.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Drawing.Imaging

Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' ID becomes both VchId and RefId of every row. AccID is the first AccountID to use and goes
    ''' up by one after each row, so the caller must supply an unused starting value. Because AccID
    ''' is passed ByVal, the caller's variable never sees these increments.
    ''' </summary>
    Public Sub VoucherInsert(ByVal ID As Integer, ByVal VchTypeID As Integer, ByVal AccID As Integer, ByVal CCId As Integer)
        ' Keeps the date chosen in the picker but adds the current clock time. For example, a
        ' picker date of 5 March saved at 14:07:33 becomes 5 March 14:07:33.
        Dim TrDate As Date = dtpDate.Value.Date
        TrDate = TrDate.AddHours(Now.Hour)
        TrDate = TrDate.AddMinutes(Now.Minute)
        TrDate = TrDate.AddSeconds(Now.Second)


        Dim strRefId As String = ""
        Dim Particulars2 As String = ""
        Dim Particulars1 As String = ""
        Dim ParticularId As Integer
        Dim PartyId As Integer
        Dim CashTag As Short
        ' These texts are quote-escaped once here so every INSERT below can embed them directly.
        Dim strInvNo As String = SqlText(txtInvNo.Text)
        Dim strNarration As String = SqlText(txtNarration.Text)
        Dim strVchType As String = SqlText(VchType)
        Dim strParentVoucher As String = SqlText(ParentVoucher)


        Try

            ' Cash purchases write 0 into [Set] on the credit rows and any other mode writes 1.
            ' Debit rows always write 1.
            If cboMOP.Text = "Cash" Then
                CashTag = 0
            Else
                CashTag = 1
            End If

            strRefId = "By Purchase,GST Paid"
            ' For cash the counter ledger is fixed at ID 3. Otherwise the party's ledger ID comes
            ' from the party textbox Tag, and Val turns an empty or non-numeric Tag into 0.
            If cboMOP.Text = "Cash" Then
                PartyId = 3
            Else
                PartyId = CInt(Val(txtParty.Tag))
            End If

            ' Ledger 6 is the debit side of the main purchase pair. The expense pairs below keep
            ' using it unless ParentVoucher is "Purchase".
            ParticularId = 6
            Particulars2 = "PURCHASE"
            ' Particulars1 is the text shown on the credit row: the posting label for cash,
            ' otherwise the party name.
            If cboMOP.Text = "Cash" Then
                Particulars1 = Particulars2
            Else
                Particulars1 = txtParty.Text
            End If


            Dim strInsert As String


            ' The net purchase is the total minus tax, so a total of 1180 with tax of 180 gives
            ' 1000. When GIncludeExpense is True, other expense and freight are subtracted too:
            ' with 50 and 30 the amount becomes 920, and those two are posted as their own pairs
            ' below. Customs duty is never subtracted here.
            Dim Amt As Double = Val(lblTotal.Text) - Val(lblTaxAmt.Text)
            If GIncludeExpense = True Then
                Amt = Amt - Val(txtOtherExpense.Text) - Val(txtFreightCharge.Text)
            End If

            ' Debit row: DrLID is the particular ledger, CrLID is the party, and the amount goes
            ' in AmountD.
            strInsert = "INSERT INTO [tblAccounts] " _
                    & "([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID]," _
                    & "[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " _
                    & "VALUES(" & AccID & "," & ID & ",'" & strInvNo & "'," & VchTypeID & ",'" & strVchType & "','" & strParentVoucher & "','" & TrDate & "'," _
                    & ParticularId & ",'Dr'," & PartyId & ",'" & strRefId & "','" & Particulars2 & "'," & Amt & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value _
                    & ",'" & strNarration & "',1," & CCId & "," & ID & ",'By Purchase')"
            ' Statements are only accumulated here, one per line. Running them is up to whatever
            ' code executes strSql.
            strSql = strSql & strInsert & vbCrLf
            AccID = AccID + 1

            ' Mirror credit row with the same amount and the two ledgers swapped, so the pair
            ' balances.
            strInsert = "INSERT INTO [tblAccounts] " _
                   & "([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID]," _
                   & "[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " _
                   & "VALUES(" & AccID & "," & ID & ",'" & strInvNo & "'," & VchTypeID & ",'" & strVchType & "','" & strParentVoucher & "','" & TrDate & "'," _
                   & PartyId & ",'Cr'," & ParticularId & ",'" & strRefId & "','" & SqlText(Particulars1) & "'," & Amt & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value _
                   & ",'" & strNarration & "'," & CashTag & "," & CCId & "," & ID & ",'By Purchase')"

            strSql = strSql & strInsert & vbCrLf
            AccID = AccID + 1

            ' Val reads a blank box as 0, so an empty expense field skips this pair entirely.
            If Val(txtOtherExpense.Text) > 0 Then

                ' Only a "Purchase" parent voucher switches the debit ledger to Ntxbl and re-reads
                ' the party. For any other ParentVoucher, the ledger and party from the main pair
                ' are reused.
                If ParentVoucher = "Purchase" Then
                    If cboMOP.Text = "Cash" Then
                        PartyId = 3
                    Else
                        PartyId = CInt(Val(txtParty.Tag))
                    End If
                    ParticularId = Ntxbl
                End If

                Particulars2 = "OTHER EXPENSE"
                If cboMOP.Text = "Cash" Then
                    Particulars1 = Particulars2
                Else
                    Particulars1 = txtParty.Text
                End If

                ' The amount is read straight from the textbox again rather than from Amt, so the
                ' debit row and the credit row both carry exactly the typed value.
                strInsert = "INSERT INTO [tblAccounts] " _
                 & "([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID]," _
                 & "[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " _
                 & "VALUES (" & AccID & "," & ID & ",'" & strInvNo & "'," & VchTypeID & ",'" & strVchType & "','" & strParentVoucher & "','" & TrDate & "'," _
                 & ParticularId & ",'Dr'," & PartyId & ",'" & strRefId & "','" & Particulars2 & "'," & Val(txtOtherExpense.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value _
                 & ",'" & strNarration & "',1," & CCId & "," & ID & ",'By Purchase')"
                strSql = strSql & strInsert & vbCrLf

                AccID = AccID + 1

                strInsert = "INSERT INTO [tblAccounts] " _
                    & "([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID]," _
                    & "[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " _
                    & "VALUES (" & AccID & "," & ID & ",'" & strInvNo & "'," & VchTypeID & ",'" & strVchType & "','" & strParentVoucher & "','" & TrDate & "'," _
                    & PartyId & ",'Cr'," & ParticularId & ",'" & strRefId & "','" & SqlText(Particulars1) & "'," & Val(txtOtherExpense.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value _
                    & ",'" & strNarration & "'," & CashTag & "," & CCId & "," & ID & ",'By Purchase')"

                strSql = strSql & strInsert & vbCrLf

                AccID = AccID + 1
            End If


            ' Same debit/credit pattern as the other-expense block, using IAmt as the ledger when
            ' the parent voucher is "Purchase".
            If Val(txtFreightCharge.Text) > 0 Then

                If ParentVoucher = "Purchase" Then
                    If cboMOP.Text = "Cash" Then
                        PartyId = 3
                    Else
                        PartyId = CInt(Val(txtParty.Tag))
                    End If
                    ParticularId = IAmt
                End If

                Particulars2 = "FREIGHT CHARGES"
                If cboMOP.Text = "Cash" Then
                    Particulars1 = Particulars2
                Else
                    Particulars1 = txtParty.Text
                End If

                strInsert = "INSERT INTO [tblAccounts] " _
                       & "([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID]," _
                       & "[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " _
                       & "VALUES (" & AccID & "," & ID & ",'" & strInvNo & "'," & VchTypeID & ",'" & strVchType & "','" & strParentVoucher & "','" & TrDate & "'," _
                       & ParticularId & ",'Dr'," & PartyId & ",'" & strRefId & "','" & Particulars2 & "'," & Val(txtFreightCharge.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value _
                       & ",'" & strNarration & "',1," & CCId & "," & ID & ",'By Purchase')"
                strSql = strSql & strInsert & vbCrLf

                AccID = AccID + 1

                strInsert = "INSERT INTO [tblAccounts] " _
                    & "([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID]," _
                   & "[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " _
                   & "VALUES (" & AccID & "," & ID & ",'" & strInvNo & "'," & VchTypeID & ",'" & strVchType & "','" & strParentVoucher & "','" & TrDate & "'," _
                   & PartyId & ",'Cr'," & ParticularId & ",'" & strRefId & "','" & SqlText(Particulars1) & "'," & Val(txtFreightCharge.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value _
                   & ",'" & strNarration & "'," & CashTag & "," & CCId & "," & ID & ",'By Purchase')"

                strSql = strSql & strInsert & vbCrLf
                AccID = AccID + 1

            End If

            ' Same pattern again for customs duty, with CSAmt as the ledger.
            If Val(txtCustomsDuty.Text) > 0 Then

                If ParentVoucher = "Purchase" Then
                    If cboMOP.Text = "Cash" Then
                        PartyId = 3
                    Else
                        PartyId = CInt(Val(txtParty.Tag))
                    End If
                    ParticularId = CSAmt
                End If

                Particulars2 = "CUSTOMS DUTY"
                If cboMOP.Text = "Cash" Then
                    Particulars1 = Particulars2
                Else
                    Particulars1 = txtParty.Text
                End If

                strInsert = "INSERT INTO [tblAccounts] " _
                       & "([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID]," _
                       & "[Particulars],[Particulars1],[AmountD],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " _
                       & "VALUES (" & AccID & "," & ID & ",'" & strInvNo & "'," & VchTypeID & ",'" & strVchType & "','" & strParentVoucher & "','" & TrDate & "'," _
                       & ParticularId & ",'Dr'," & PartyId & ",'" & strRefId & "','" & Particulars2 & "'," & Val(txtCustomsDuty.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value _
                       & ",'" & strNarration & "',1," & CCId & "," & ID & ",'By Purchase')"
                strSql = strSql & strInsert & vbCrLf

                AccID = AccID + 1

                strInsert = "INSERT INTO [tblAccounts] " _
                    & "([AccountID],[VchId],[VchNo],[VchTypeID],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID]," _
                   & "[Particulars],[Particulars1],[AmountC],[SalesManID],[Narration],[Set],[CostCenterId],[RefId],[Particulars2]) " _
                   & "VALUES (" & AccID & "," & ID & ",'" & strInvNo & "'," & VchTypeID & ",'" & strVchType & "','" & strParentVoucher & "','" & TrDate & "'," _
                   & PartyId & ",'Cr'," & ParticularId & ",'" & strRefId & "','" & SqlText(Particulars1) & "'," & Val(txtCustomsDuty.Text) & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value _
                   & ",'" & strNarration & "'," & CashTag & "," & CCId & "," & ID & ",'By Purchase')"

                strSql = strSql & strInsert & vbCrLf
                AccID = AccID + 1
            End If

            ' Tax rows are posted only for GST when the tax label is positive. TaxSplitPosting
            ' receives the current AccID so its rows continue the numbering, along with the same
            ' party and cash tag used above.
            If cboTaxType.Text = "GST" Then
                If Val(lblTaxAmt.Text) > 0 Then
                    TaxSplitPosting(ID, VchTypeID, TrDate, strRefId, PartyId, CashTag, AccID, CCId)
                End If
            End If

        Catch ex As Exception
            ' Any exception ends posting at this point. One example is no salesman being selected:
            ' the ValueDescriptionPair cast then yields Nothing and reading Value throws. The
            ' message is shown and not rethrown, and rows already appended to strSql stay there.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal by doubling each apostrophe, so it's becomes
    ''' it''s. Nothing becomes an empty string, so the concatenations above never receive a null.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

End Class
