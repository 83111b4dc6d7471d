' Handles part of the purchase entry window: toolbar actions, closing, keeping the item grid's
' layout and print options, writing barcode label text, and filtering keys in two charge boxes.
' Layout and options go through SetRegValue and GetRegValue under a key built from VchType, so
' each voucher type keeps its own layout. SaveWindow runs on close, and GetWindow reads back the
' same value names. BarcodePrint reads a label template, fills its tags from each eligible grid
' row and writes the result to a text file. Rows 1 to Rows - 2 are treated as item rows, so more
' than two rows means at least one item has been entered.
#Region "Imports..."
Imports System
Imports System.Data.OleDb
Imports System.IO
Imports System.IO.Ports
Imports FlexCell.Grid
Imports FlexCell
#End Region

Partial Public Class frmPurchase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hands every key press in the invoice number box to SetFocus(e), which decides what the key
    ''' does.
    ''' </summary>
    Private Sub txtInvNo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInvNo.KeyDown
        SetFocus(e)
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        ' Item rows run from 1 to Rows - 2, so the user is asked before the entry is discarded
        ' only when at least one item row exists. With no items, the reset happens without a
        ' prompt.
        If grd.Rows > 2 Then
            If MessageBox.Show("do you want to Reset this window", VchType, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                EditMode = False
                NewEntry()
            End If
        Else
            EditMode = False
            NewEntry()
        End If
    End Sub

    Private Sub Save(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        ' While the form's Savings flag is True, a click does nothing, so SaveBill is not started
        ' again from the toolbar.
        If Not Savings Then
            SaveBill()
        End If
    End Sub

    ''' <summary>
    ''' Writes the chosen options and each grid column's current width, one value per column, under
    ''' "PurchaseWindow_" plus VchType. GetWindow reads the same value names, so a name changed here
    ''' must be changed there too. Any error is swallowed, and the values written before it stay
    ''' written.
    ''' </summary>
    Public Sub SaveWindow()
        Try

            SetRegValue("PurchaseWindow_" & VchType, "TaxType", cboTaxType.Text)
            ' The salesman is the one value keyed by GCompanyCode instead of VchType, so all
            ' voucher types of a company share it.
            SetRegValue("PurchaseWindow_" & GCompanyCode, "SalesMan", cboSalesMan.Text)
            SetRegValue("PurchaseWindow_" & VchType, "AutoPrint", chkAutoPrint.Checked)
            SetRegValue("PurchaseWindow_" & VchType, "PrintPreview", chkPrintPreview.Checked)
            SetRegValue("PurchaseWindow_" & VchType, "Printer", cboPrinter.Text)
            SetRegValue("PurchaseWindow_" & VchType, "StockDate", chkStockDate.Checked)
            ' Widths are stored under short names. PRat is saved as "PRate" and GroAmt as
            ' "groAmt", and GetWindow and ResetMenuItem_Click use those same names.
            SetRegValue("PurchaseWindow_" & VchType, "BCo", grd.Column(BCo).Width)
            SetRegValue("PurchaseWindow_" & VchType, "ICo", grd.Column(ICo).Width)
            SetRegValue("PurchaseWindow_" & VchType, "INa", grd.Column(INa).Width)
            SetRegValue("PurchaseWindow_" & VchType, "Qty", grd.Column(Qty).Width)
            SetRegValue("PurchaseWindow_" & VchType, "Free", grd.Column(Free).Width)
            SetRegValue("PurchaseWindow_" & VchType, "MRP", grd.Column(MRP).Width)
            SetRegValue("PurchaseWindow_" & VchType, "PRate", grd.Column(PRat).Width)
            SetRegValue("PurchaseWindow_" & VchType, "Rat", grd.Column(Rat).Width)
            SetRegValue("PurchaseWindow_" & VchType, "groAmt", grd.Column(GroAmt).Width)
            SetRegValue("PurchaseWindow_" & VchType, "DisPer", grd.Column(DisPer).Width)
            SetRegValue("PurchaseWindow_" & VchType, "DisAmt", grd.Column(DisAmt).Width)
            SetRegValue("PurchaseWindow_" & VchType, "MEP", grd.Column(MEP).Width)
            SetRegValue("PurchaseWindow_" & VchType, "SRP", grd.Column(SRP).Width)
            SetRegValue("PurchaseWindow_" & VchType, "SMP", grd.Column(SMP).Width)
            SetRegValue("PurchaseWindow_" & VchType, "EXD", grd.Column(EXD).Width)
            SetRegValue("PurchaseWindow_" & VchType, "Amt", grd.Column(Amt).Width)
            SetRegValue("PurchaseWindow_" & VchType, "txbl", grd.Column(txbl).Width)
            SetRegValue("PurchaseWindow_" & VchType, "Ntxbl", grd.Column(Ntxbl).Width)
            SetRegValue("PurchaseWindow_" & VchType, "CPer", grd.Column(CPer).Width)
            SetRegValue("PurchaseWindow_" & VchType, "CAmt", grd.Column(CAmt).Width)
            SetRegValue("PurchaseWindow_" & VchType, "SPer", grd.Column(SPer).Width)
            SetRegValue("PurchaseWindow_" & VchType, "SAmt", grd.Column(SAmt).Width)
            SetRegValue("PurchaseWindow_" & VchType, "IPer", grd.Column(IPer).Width)
            SetRegValue("PurchaseWindow_" & VchType, "IAmt", grd.Column(IAmt).Width)
            SetRegValue("PurchaseWindow_" & VchType, "TaxAmt", grd.Column(TaxAmt).Width)
            SetRegValue("PurchaseWindow_" & VchType, "NetAmt", grd.Column(NetAmt).Width)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Restores what SaveWindow stored. Text and check settings are applied only when a value was
    ''' found, so an empty value leaves the control as it is. A check box takes the stored "True" or
    ''' "False" text through Visual Basic's string-to-Boolean conversion.
    ''' </summary>
    Public Sub GetWindow()
        Dim xTemp As String = ""
        Try
            xTemp = GetRegValue("PurchaseWindow_" & VchType, "TaxType")
            If xTemp <> "" Then cboTaxType.Text = xTemp
            xTemp = GetRegValue("PurchaseWindow_" & GCompanyCode, "SalesMan")
            If xTemp <> "" Then cboSalesMan.Text = xTemp
            ' RatePerCal is read from the plain "PurchaseWindow" key with no voucher type, so all
            ' voucher types share it; SaveWindow does not write it.
            xTemp = GetRegValue("PurchaseWindow", "RatePerCal")
            If xTemp <> "" Then chkRatePerCal.Checked = xTemp
            xTemp = GetRegValue("PurchaseWindow_" & VchType, "AutoPrint")
            If xTemp <> "" Then chkAutoPrint.Checked = xTemp
            xTemp = GetRegValue("PurchaseWindow_" & VchType, "PrintPreview")
            If xTemp <> "" Then chkPrintPreview.Checked = xTemp
            xTemp = GetRegValue("PurchaseWindow_" & VchType, "Printer")
            If xTemp <> "" Then cboPrinter.Text = xTemp
            xTemp = GetRegValue("PurchaseWindow_" & VchType, "StockDate")
            If xTemp <> "" Then chkStockDate.Checked = xTemp
            ' Column widths are assigned without the empty check. The first value that cannot
            ' convert to a width throws, the Catch ends the method, and that column and every
            ' later one keep their current widths. Columns earlier in this order are still
            ' restored.
            grd.Column(BCo).Width = GetRegValue("PurchaseWindow_" & VchType, "BCo")
            grd.Column(ICo).Width = GetRegValue("PurchaseWindow_" & VchType, "ICo")
            grd.Column(INa).Width = GetRegValue("PurchaseWindow_" & VchType, "INa")
            grd.Column(MRP).Width = GetRegValue("PurchaseWindow_" & VchType, "MRP")
            grd.Column(Qty).Width = GetRegValue("PurchaseWindow_" & VchType, "Qty")
            grd.Column(Free).Width = GetRegValue("PurchaseWindow_" & VchType, "Free")
            grd.Column(Rat).Width = GetRegValue("PurchaseWindow_" & VchType, "Rat")
            grd.Column(PRat).Width = GetRegValue("PurchaseWindow_" & VchType, "PRate")
            grd.Column(MEP).Width = GetRegValue("PurchaseWindow_" & VchType, "MEP")
            grd.Column(SRP).Width = GetRegValue("PurchaseWindow_" & VchType, "SRP")
            grd.Column(SMP).Width = GetRegValue("PurchaseWindow_" & VchType, "SMP")
            grd.Column(GroAmt).Width = GetRegValue("PurchaseWindow_" & VchType, "groAmt")
            grd.Column(DisPer).Width = GetRegValue("PurchaseWindow_" & VchType, "DisPer")
            grd.Column(DisAmt).Width = GetRegValue("PurchaseWindow_" & VchType, "DisAmt")
            grd.Column(EXD).Width = GetRegValue("PurchaseWindow_" & VchType, "EXD")
            grd.Column(Amt).Width = GetRegValue("PurchaseWindow_" & VchType, "Amt")
            grd.Column(txbl).Width = GetRegValue("PurchaseWindow_" & VchType, "txbl")
            grd.Column(Ntxbl).Width = GetRegValue("PurchaseWindow_" & VchType, "Ntxbl")
            grd.Column(CPer).Width = GetRegValue("PurchaseWindow_" & VchType, "CPer")
            grd.Column(CAmt).Width = GetRegValue("PurchaseWindow_" & VchType, "CAmt")
            grd.Column(SPer).Width = GetRegValue("PurchaseWindow_" & VchType, "SPer")
            grd.Column(SAmt).Width = GetRegValue("PurchaseWindow_" & VchType, "SAmt")
            grd.Column(IPer).Width = GetRegValue("PurchaseWindow_" & VchType, "IPer")
            grd.Column(IAmt).Width = GetRegValue("PurchaseWindow_" & VchType, "IAmt")
            grd.Column(TaxAmt).Width = GetRegValue("PurchaseWindow_" & VchType, "TaxAmt")
            grd.Column(NetAmt).Width = GetRegValue("PurchaseWindow_" & VchType, "NetAmt")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets each grid column to a fixed default width and writes it at once to the same settings
    ''' SaveWindow uses, so the defaults also hold the next time GetWindow runs. For example, the
    ''' item code column goes to 200, the barcode column to 120, and the amount and net amount
    ''' columns to 100.
    ''' </summary>
    Private Sub ResetMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetMenuItem.Click
        Try
            With grd
                grd.Column(BCo).Width = 120
                SetRegValue("PurchaseWindow_" & VchType, "BCo", grd.Column(BCo).Width)
                grd.Column(ICo).Width = 200
                SetRegValue("PurchaseWindow_" & VchType, "ICo", grd.Column(ICo).Width)
                grd.Column(INa).Width = 150
                SetRegValue("PurchaseWindow_" & VchType, "INa", grd.Column(INa).Width)
                grd.Column(Qty).Width = 80
                SetRegValue("PurchaseWindow_" & VchType, "Qty", grd.Column(Qty).Width)
                grd.Column(Free).Width = 80
                SetRegValue("PurchaseWindow_" & VchType, "Free", grd.Column(Free).Width)
                grd.Column(MRP).Width = 80
                SetRegValue("PurchaseWindow_" & VchType, "MRP", grd.Column(MRP).Width)
                grd.Column(Rat).Width = 80
                SetRegValue("PurchaseWindow_" & VchType, "Rat", grd.Column(Rat).Width)
                .Column(PRat).Width = 80
                SetRegValue("PurchaseWindow_" & VchType, "PRate", grd.Column(PRat).Width)
                .Column(MEP).Width = 50
                SetRegValue("PurchaseWindow_" & VchType, "MEP", grd.Column(MEP).Width)
                .Column(SRP).Width = 50
                SetRegValue("PurchaseWindow_" & VchType, "SRP", grd.Column(SRP).Width)
                .Column(SMP).Width = 50
                SetRegValue("PurchaseWindow_" & VchType, "SMP", grd.Column(SMP).Width)
                grd.Column(GroAmt).Width = 80
                SetRegValue("PurchaseWindow_" & VchType, "groAmt", grd.Column(GroAmt).Width)
                grd.Column(DisPer).Width = 80
                SetRegValue("PurchaseWindow_" & VchType, "DisPer", grd.Column(DisPer).Width)
                grd.Column(DisAmt).Width = 80
                SetRegValue("PurchaseWindow_" & VchType, "DisAmt", grd.Column(DisAmt).Width)
                .Column(EXD).Width = 80
                SetRegValue("PurchaseWindow_" & VchType, "EXD", grd.Column(EXD).Width)
                grd.Column(Amt).Width = 100
                SetRegValue("PurchaseWindow_" & VchType, "Amt", grd.Column(Amt).Width)
                grd.Column(txbl).Width = 80
                SetRegValue("PurchaseWindow_" & VchType, "txbl", grd.Column(txbl).Width)
                grd.Column(Ntxbl).Width = 80
                SetRegValue("PurchaseWindow_" & VchType, "Ntxbl", grd.Column(Ntxbl).Width)
                grd.Column(CPer).Width = 65
                SetRegValue("PurchaseWindow_" & VchType, "CPer", grd.Column(CPer).Width)
                grd.Column(CAmt).Width = 80
                SetRegValue("PurchaseWindow_" & VchType, "CAmt", grd.Column(CAmt).Width)
                grd.Column(SPer).Width = 65
                SetRegValue("PurchaseWindow_" & VchType, "SPer", grd.Column(SPer).Width)
                grd.Column(SAmt).Width = 80
                SetRegValue("PurchaseWindow_" & VchType, "SAmt", grd.Column(SAmt).Width)
                grd.Column(IPer).Width = 65
                SetRegValue("PurchaseWindow_" & VchType, "IPer", grd.Column(IPer).Width)
                grd.Column(IAmt).Width = 80
                SetRegValue("PurchaseWindow_" & VchType, "IAmt", grd.Column(IAmt).Width)
                grd.Column(TaxAmt).Width = 80
                SetRegValue("PurchaseWindow_" & VchType, "TaxAmt", grd.Column(TaxAmt).Width)
                grd.Column(NetAmt).Width = 100
                SetRegValue("PurchaseWindow_" & VchType, "NetAmt", grd.Column(NetAmt).Width)
            End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmPurchase_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A close is confirmed only for a new entry that has at least one item row. In edit mode,
        ' or with no items, the window closes without asking.
        If grd.Rows > 2 And EditMode = False Then
            If MessageBox.Show("do you want to close this window", "Sales", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                ' Cancelling keeps the form open and returns before SaveWindow, so the layout is
                ' saved only when the window really closes.
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' Column widths and options are saved on every close that goes ahead, and GetWindow later
        ' restores them.
        SaveWindow()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        ' A printer's error is shown here; after a save SaveBill lets it pass.
        Try
            Print()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds label text for the barcode printer from the template Resources\Barcode plus
    ''' GBCodeTemplate plus ".ini" under the program folder. Every template line is written once per
    ''' qualifying grid row into BarcodePrint.txt, which is overwritten on each call. Tags written
    ''' as &lt;Name&gt; are replaced by values from the row, and text outside tags is copied
    ''' unchanged.
    ''' </summary>
    Public Sub BarcodePrint()
        Dim FileName As String = Application.StartupPath & "\Resources\Barcode" & GBCodeTemplate & ".ini"
        If Not Directory.Exists("C:\TSDATA\Data") Then Directory.CreateDirectory("C:\TSDATA\Data")
        ' The writer opens before the template is checked, so a missing template still leaves an
        ' empty output file. The Finally closes the writer even when a row's value throws.
        Dim Writer As StreamWriter = New StreamWriter("C:\TSDATA\Data\BarcodePrint.txt")
        Try
            If File.Exists(FileName) Then
                Dim BLines As String() = File.ReadAllLines(FileName)
                ' Rows 1 to Rows - 2 are the item rows, so the last row is never printed.
                For RowIndex As Integer = 1 To grd.Rows - 2
                    ' A row gets labels when its BCT cell reads "System". When GPrintMNFBarcode is
                    ' True, every row gets labels.
                    If grd.Cell(RowIndex, BCT).Text = "System" Or GPrintMNFBarcode = True Then
                        ' Parts and PrintParts are reset per row but carry across that row's
                        ' template lines. A <Split tag therefore affects every <N tag on the same
                        ' line or a later line of that row's label.
                        Dim Parts As Integer = 0
                        Dim PrintParts As Boolean = False
                        For Each BLine As String In BLines
                            Dim xStr As String = ""
                            Dim ISCol As Boolean = False
                            Dim IECol As Boolean = False
                            Dim isalph() As Char
                            isalph = BLine.ToCharArray
                            Dim mystring As String = ""
                            Dim StartIndex As Integer = 0
                            Dim StopIndex As Integer = 0

                            Dim xIndex As Integer = 0
                            ' Characters are scanned one at a time. A "<" starts collecting a tag
                            ' name into xStr, including the "<" itself. The next ">" ends the tag
                            ' and triggers the substitution. A ">" with no open tag is copied as
                            ' plain text.
                            For Each X As Char In isalph
                                If X = "<" Then
                                    ISCol = True
                                    ' StartIndex is the tag's column in the template line, and the
                                    ' substitutions use it to place the value.
                                    StartIndex = xIndex
                                End If
                                If X = ">" Then
                                    If ISCol = True Then
                                        IECol = True
                                    End If
                                    StopIndex = xIndex
                                End If

                                If ISCol = True And IECol = False Then
                                    xStr = xStr & X
                                ElseIf ISCol = True And IECol = True Then
                                    ' A tag that matches none of the names below is dropped from
                                    ' the output, brackets included.
                                    If xStr = "<Split" Then
                                        Parts = Parts + 1
                                        PrintParts = True
                                    End If
                                    If xStr = "<ItemName" Then
                                        ' mystring is padded or cut to StartIndex + 1 characters,
                                        ' and the value is inserted at StartIndex, leaving one
                                        ' character after it. For example, with "AB<MRP>C" and MRP
                                        ' 99, mystring "AB" becomes "AB ", then "AB99 ", and the
                                        ' final "C" gives "AB99 C". If an earlier value already
                                        ' made mystring longer, the cut removes its end.
                                        mystring = mystring.PadRight(StartIndex + 1)
                                        mystring = mystring.Substring(0, StartIndex + 1)
                                        mystring = mystring.Insert(StartIndex, grd.Cell(RowIndex, INa).Text)
                                    End If
                                    If xStr = "<ItemCode" Then
                                        mystring = mystring.PadRight(StartIndex + 1)
                                        mystring = mystring.Substring(0, StartIndex + 1)
                                        mystring = mystring.Insert(StartIndex, grd.Cell(RowIndex, ICo).Text)
                                    End If
                                    If xStr = "<BCODE" Then
                                        ' Unlike the other tags, the barcode is cut to exactly
                                        ' StartIndex characters. So "AB<BCODE>C" with code 123
                                        ' gives "AB123C", with no space.
                                        mystring = mystring.PadRight(StartIndex)
                                        mystring = mystring.Substring(0, StartIndex)
                                        mystring = mystring.Insert(StartIndex, grd.Cell(RowIndex, BCo).Text)
                                    End If
                                    If xStr = "<PRICE" Then
                                        mystring = mystring.PadRight(StartIndex + 1)
                                        mystring = mystring.Substring(0, StartIndex + 1)
                                        mystring = mystring.Insert(StartIndex, grd.Cell(RowIndex, Rat).Text)
                                    End If
                                    If xStr = "<MRP" Then
                                        mystring = mystring.PadRight(StartIndex + 1)
                                        mystring = mystring.Substring(0, StartIndex + 1)
                                        mystring = mystring.Insert(StartIndex, grd.Cell(RowIndex, MRP).Text)
                                    End If
                                    If xStr = "<N" Then
                                        mystring = mystring.PadRight(StartIndex + 1)
                                        mystring = mystring.Substring(0, StartIndex + 1)
                                        Dim BarCodeQty As String = grd.Cell(RowIndex, Qty).Text
                                        ' With parts, each label's quantity is the row quantity
                                        ' divided by the number of <Split tags seen so far for
                                        ' this row.
                                        If PrintParts Then
                                            Dim QtyPart As Integer = 1
                                            ' This rounds the quantity up when it divides into parts.
                                            ' For example, Qty 10 with 3 parts gives (10 + 2) \ 3 = 4,
                                            ' and Qty 9 with 3 parts gives 3. When Qty is no more than
                                            ' Parts, such as 2 with 3 parts, each part stays 1.
                                            If Val(grd.Cell(RowIndex, Qty).Text) > Parts Then
                                                If Val(grd.Cell(RowIndex, Qty).Text) Mod Parts = 0 Then
                                                    QtyPart = Val(grd.Cell(RowIndex, Qty).Text) / Parts
                                                Else
                                                    QtyPart = (Val(grd.Cell(RowIndex, Qty).Text) + (Parts - 1)) \ Parts
                                                End If

                                            End If

                                            ' The integer part quantity replaces the row's
                                            ' quantity text only after a <Split tag. Otherwise the
                                            ' quantity prints as entered.
                                            BarCodeQty = QtyPart
                                        End If

                                        mystring = mystring.Insert(StartIndex, BarCodeQty)
                                    End If
                                    If xStr = "<Exp" Then
                                        mystring = mystring.PadRight(StartIndex + 1)
                                        mystring = mystring.Substring(0, StartIndex + 1)
                                        mystring = mystring.Insert(StartIndex, grd.Cell(RowIndex, EXD).Text)
                                    End If
                                    If xStr = "<PRateENC" Then
                                        mystring = mystring.PadRight(StartIndex + 1)
                                        mystring = mystring.Substring(0, StartIndex + 1)
                                        ' Each digit of the purchase rate picks the character at
                                        ' that position in GBarCodeENC, and a "." is kept. So
                                        ' "12.5" becomes the map characters at positions 1 and 2,
                                        ' a dot, then position 5. Any other character, such as a
                                        ' comma or minus sign, fails CInt and ends the whole print
                                        ' with an exception.
                                        Dim NMap As String = GBarCodeENC
                                        Dim Sourcces As String = grd.Cell(RowIndex, PRat).Text
                                        Dim Destination As String = ""
                                        For BIndex As Integer = 0 To Sourcces.Length - 1
                                            If Sourcces.Substring(BIndex, 1) = "." Then
                                                Destination = Destination & "."
                                            Else
                                                Dim mIndex As Integer = CInt(Sourcces.Substring(BIndex, 1))
                                                Destination = Destination & NMap.Substring(mIndex, 1)
                                            End If

                                        Next

                                        mystring = mystring.Insert(StartIndex, Destination)
                                    End If
                                    ' Uses the same digit mapping as <PRateENC, applied to the
                                    ' CRat column.
                                    If xStr = "<CRateENC" Then
                                        mystring = mystring.PadRight(StartIndex + 1)
                                        mystring = mystring.Substring(0, StartIndex + 1)
                                        Dim NMap As String = GBarCodeENC
                                        Dim Sourcces As String = grd.Cell(RowIndex, CRat).Text
                                        Dim Destination As String = ""
                                        For BIndex As Integer = 0 To Sourcces.Length - 1
                                            If Sourcces.Substring(BIndex, 1) = "." Then
                                                Destination = Destination & "."
                                            Else
                                                Dim mIndex As Integer = CInt(Sourcces.Substring(BIndex, 1))
                                                Destination = Destination & NMap.Substring(mIndex, 1)
                                            End If

                                        Next

                                        mystring = mystring.Insert(StartIndex, Destination)
                                    End If
                                    xStr = ""
                                    ISCol = False
                                    IECol = False
                                Else
                                    mystring = mystring & X
                                End If
                                xIndex += 1

                            Next
                            ' One output line is written per template line for each row, so the
                            ' file holds the whole template repeated once for each qualifying row.
                            Writer.WriteLine(mystring)
                        Next
                    End If
                Next
            End If
        Finally
            Writer.Close()
            Writer.Dispose()
        End Try
    End Sub

    Private Sub txtFrieghtCharge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFreightCharge.KeyPress
        ' A key is allowed only if the box's text with that character appended is still numeric,
        ' or if it is Backspace (code 8). For example, typing "." after "12" gives "12." and is
        ' allowed, while a second "." gives "12.." and is blocked.
        If Not (IsNumeric(txtFreightCharge.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub

    Private Sub txtCustomsDuty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCustomsDuty.KeyPress
        ' Uses the same numeric filter as the freight charge box.
        If Not (IsNumeric(txtCustomsDuty.Text & e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True
    End Sub
End Class
