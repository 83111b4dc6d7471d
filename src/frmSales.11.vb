Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Math

Partial Public Class frmSales
    Inherits Form

    Sub TaxSplitPosting(ByVal ID As Integer, ByVal VchTypeID As Integer, ByVal VchDate As Date, ByVal Particulars As String, ByVal LID1 As Integer, ByVal Key As Integer, ByVal AccId As Integer, ByVal CCId As Integer)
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

        For i = 1 To grd.Rows - 2

            If Val(grd.Cell(i, IPer).Text) = 28 Or Val(grd.Cell(i, IPer).Text) = 18 _
            Or Val(grd.Cell(i, IPer).Text) = 12 Or Val(grd.Cell(i, IPer).Text) = 5 Then 'GST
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
                vCsgst = vCsgst + Val(grd.Cell(i, CSAmt).Text)
            End If
        Next
        CgstLn = "GST COLLECTED"
        If cboMOP.Text = "Cash" Or cboMOP.Text = "Mixed" Then
            Party = CgstLn
        Else
            Party = Replace(txtParty.Text, "'", "''")
        End If

        Dim InvNo As String = Replace(txtInvNo.Text, "'", "''")
        Dim Narration As String = Replace(txtNarration.Text, "'", "''")

        LID = SPer

        If vGst28 > 0 Then
            LID = Pak
            Dim strLine As String = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountD],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID1 & ",'Cr'," & LID & ",'" & Particulars & "','" & Party & "'," & _
            vGst28 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & "," & Key & "," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
            strLine = "INSERT INTO [tblAccounts] ([AccountID],[VchNo],[VchTypeID],[TrType]," & _
            "[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[Particulars1]," & _
            "[AmountC],[SalesManID],[Narration],[VchId],[Set],[CostCenterId],[RefId],[Particulars2]) " & _
            "VALUES(" & AccId & ",'" & InvNo & "'," & VchTypeID & ",'" & VchType & "','" & ParentVoucher & _
            "','" & VchDate & "'," & LID & ",'Cr'," & LID1 & ",'" & Particulars & "','" & CgstLn & "'," & _
            vGst28 & "," & CType(cboSalesMan.SelectedItem, ValueDescriptionPair).Value & ",'" & Narration & "'," & _
            ID & ",1," & CCId & "," & ID & ",'To Sales')"
            strSql = strSql & strLine & vbCrLf
            AccId = AccId + 1
        End If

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
            CType(cboCostCenter.SelectedItem, ValueDescriptionPair).Value & "," & ID & ",'To Sales')"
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
            LID = 46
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
            AccId = AccId + 1
        End If

    End Sub

End Class
