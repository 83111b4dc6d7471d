Imports System.Management
Imports System.IO
Imports System.Text
Imports System.IO.Compression

Module mdlMain

#Region "Variables"
    Public UserID As Integer
    Public UserName As String
    Public Password As String
    ''' <summary>
    ''' CheckPermission reads UserGroup and UserGroupId: a group named ADMIN in any letter case
    ''' skips the lookup, and any other group is checked against tblUserPermissions by UserGroupId.
    ''' </summary>
    Public UserGroupId As Integer
    Public UserGroup As String
    Public DisplayName As String
    Public GPermissionSet As String

    Public FyStartDate As Date
    Public FyEndDate As Date
    Public LoginDate As Date

    ''' <summary>
    ''' EComSync uses GCompanyCode as a folder name under Resources when it writes Item.xml, so that
    ''' folder must exist for the export to succeed.
    ''' </summary>
    Public GCompanyCode As String
    Public GCompanyName As String
    Public GCompanyAddress As String
    Public GCompanyGSTIN As String
    Public GCompanyState As String

    Public IsRegistered As Boolean
    Public ClientLicense As Boolean
    Public PNAME As String

    Public EOFCompanyCode As String
    Public EOFCompany As Boolean

    Public DataSource As String

#End Region

#Region "Classes"
    ''' <summary>
    ''' Pairs a stored key with the text a list shows. Because ToString returns Description, a
    ''' ComboBox filled with these shows the description while code reads Value back from the
    ''' selected item; FillItemData and AddItemData build lists this way.
    ''' </summary>
    Class ValueDescriptionPair
        Public Value As Object
        Public Description As String

        Sub New(ByVal NewValue As Object, ByVal NewDescription As String)
            Value = NewValue
            Description = NewDescription
        End Sub

        Overrides Function ToString() As String
            Return Description
        End Function

    End Class

    ''' <summary>
    ''' Follows the same pattern as ValueDescriptionPair: a list displays VchType, and the selected
    ''' item still carries the id and the parent voucher text.
    ''' </summary>
    Class VTListItem
        Public VchTypeID As Integer
        Public VchType As String
        Public ParentVoucher As String

        Sub New(ByVal _VchTypeID As Integer, ByVal _VchType As String, ByVal _ParentVoucher As String)
            VchTypeID = _VchTypeID
            VchType = _VchType
            ParentVoucher = _ParentVoucher
        End Sub
        Overrides Function ToString() As String
            Return VchType
        End Function
    End Class

#End Region

#Region "Enum"
    ''' <summary>
    ''' The numbers match the Action codes that CheckPermission turns into permission columns, so
    ''' CShort(PermissionAction.Edit) reads the [UPDATE] column, not one named EDIT.
    ''' </summary>
    Public Enum PermissionAction
        View = 0
        Create = 1
        Edit = 2
        Delete = 3
        Cancel = 4
        Print = 5
    End Enum

    ''' <summary>
    ''' Every value is set explicitly and the sequence has gaps (8 to 22, 25 to 31, 33 to 40), so
    ''' each member keeps its own number; new members must not renumber existing ones.
    ''' </summary>
    Enum LI
        OpeningBalance = 1
        Capital = 2
        Cash = 3
        Bank = 4
        Sales = 5
        Purchase = 6
        SalesReturn = 7
        PurchaseReturn = 8
        GSTCollected = 22
        GSTPaid = 23
        OtherIncome = 24
        OtherExpense = 25
        FreightCharges = 31
        CustomsDuty = 33
        SALES28IGST = 40
        SALES18IGST = 41
        SALES12IGST = 42
        SALES5IGST = 43
        SALES14CGST = 44
        SALES9CGST = 45
        SALES6CGST = 46
        SALES2dot5CGST = 47
        SALES14SGST = 48
        SALES9SGST = 49
        SALES6SGST = 50
        SALES2dot5SGST = 51

        PURCHASE28IGST = 52
        PURCHASE18IGST = 53
        PURCHASE12IGST = 54
        PURCHASE5IGST = 55
        PURCHASE14CGST = 56
        PURCHASE9CGST = 57
        PURCHASE6CGST = 58
        PURCHASE2dot5CGST = 59
        PURCHASE14SGST = 60
        PURCHASE9SGST = 61
        PURCHASE6SGST = 62
        PURCHASE2dot5SGST = 63

        SALESCESS = 64
        PURCHASECESS = 65

        SALESIGST = 66
        SALESCGST = 67
        SALESSGST = 68
        PURCHASEIGST = 69
        PURCHASECGST = 70
        PURCHASESGST = 71

    End Enum
#End Region

#Region "Transaction"
    Public Trans As SqlClient.SqlTransaction
    Public cn As SqlClient.SqlConnection
#End Region

#Region "Dynamic Variables"

    Public MultiBatchRate As Boolean
    Public GLockSaleRate As Boolean
    Public GHidePRate As Boolean
    Public GLockDate As Boolean
    Public BillWise As Boolean
    Public GAutoRoundoff As Boolean
    Public GLabelPrinting As Boolean
    Public GBlockNegativeStock As Boolean
    Public GPriceRangeLimit As Boolean
    Public GPrintMessage As Boolean
    Public GLockMixedMode As Boolean
    Public GShowCRate As Boolean
    Public GShowMBRNegativeStock As Boolean
    Public GAgent As Boolean
    Public GInvoiceDiscount As Boolean
    Public GAllowZeroBill As Boolean
    Public GIncludeExpense As Boolean
    Public GSetFocusonItem As Boolean
    Public GArea As Boolean
    Public GPartySearch As Boolean
    Public GHideSideMenu As Boolean
    Public GMnfDiscount As Boolean
    Public GSummarizeInvoice As Boolean

    Public GCounter As Boolean
    Public GOffer As Boolean
    Public GScheme As Boolean
    Public GLoyaltyCard As Boolean
    Public GCreditManager As Boolean
    Public GShowCess As Boolean
    Public GLockCostCenter As Boolean
    Public GSecondDisplay As Boolean
    Public GPrintMNFBarcode As Boolean
    Public GTTM As Boolean
    Public GVTM As Boolean
    Public GOpeningStock As Boolean
    Public GCashDesk As Boolean
    Public GPriceList As Boolean
    Public GFree As Boolean
    Public GPettySales As Boolean
    Public GQuotation As Boolean
    Public GDebitCreditNote As Boolean
    Public GPurchaseSalesOrder As Boolean
    Public GDeliveryReceiptNote As Boolean
    Public GOrderProcessing As Boolean
    Public GNoteProcessing As Boolean
    Public GJournalContra As Boolean
    Public GPhysicalStock As Boolean
    Public GServiceReceipt As Boolean
    Public GPayroll As Boolean
    Public GSalesUnitPrice As Boolean
    Public GItemDiscount As Boolean
    Public GItemDescription As Boolean

#End Region


#Region "Fixed Variables"
    Public BarCode As Boolean = True
    Public AdvancedSearch As Boolean = True
    Public GExpiry As Boolean = True

    Public GCostCenter As String = "MAIN"
    Public GCostCenterIds As String = "1"
    Public Theme As Integer = 0

    ''' <summary>
    ''' InWords appends GRupees and GPaise as the currency words, so changing them changes every
    ''' amount-in-words text.
    ''' </summary>
    Public GRs As String = "Rs"
    Public GRupees As String = "Rupees"
    Public GPaise As String = "Paise"

    Public GUpperCasing As Boolean = True

    Public GQtyRound As Integer = 2
    Public GPriceRound As Integer = 2
    Public GCurrencyRound As Integer = 2
    Public GBillAmtRound As Integer = 2

    Public GPrefixBatch As String = "S"
    Public GWeightPrefix As String = "222"
    Public GPcsPrefix As String = "221"
    Public GQRPrefix As String = "$$"
    Public GUpdateItemRate As Boolean = True


    Public GBarCodeENC As String = "ABCDEFGHIJ"
    Public GBCodeTemplate As String = "Template"
    Public GSalesUnit As Boolean = True
#End Region


    Public FixCFormat As String
    Public FixBFormat As String
    Public FixQFormat As String
    Public FixPFormat As String

    Public GMailAddress As String
    Public GMailPassword As String

    Public GFTPUrl As String
    Public GFTPUser As String
    Public GFTPPassword As String

    Public GEComAutoSync As Boolean
    Public GEComSyncInterval As Integer = 1
    Public GAutoBackup As Boolean = True
    ''' <summary>
    ''' Evaluated once, when the module is first used, from the folder that holds the executable.
    ''' </summary>
    Public GAutoBackupPath As String = Application.StartupPath & "\Backup"
    Public GLiveAppUrl As String

    ''' <summary>
    ''' PoleDisplay opens the port named by GPoleDisplayPort on each call.
    ''' </summary>
    Public GPoleDisplay As Boolean
    Public GPoleDisplayPort As String
    Public GBlockPreviousDateLogin As Boolean


    Public DataBaseName As String = "TPPDEMO"
    Public ServerModel As String = "SERVER"
    Public Role As String = "PREMIUM"
    Public ClientID As String = "00000000000"
    Public PCO As String = "BELMEVEL"

    Public lstIM As New List(Of KeyValuePair(Of String, String))
    Public lstCUST As New List(Of KeyValuePair(Of String, String))
    Public lstSUPP As New List(Of KeyValuePair(Of String, String))
    ''' <summary>
    ''' dtIM must already have the columns ItemID, ItemCode, ItemName and Active. ascIM holds item
    ''' names in the same order as dtIM rows, because IMRowsRemove deletes the same index from both.
    ''' </summary>
    Public dtIM As DataTable
    Public ascIM As AutoCompleteStringCollection
    ''' <summary>
    ''' ascLM holds alias names in the same order as dtLM rows. dtLM needs the columns LedgerID,
    ''' LedgerName, AliasName, AccountGroupID, AccountGroup and CS.
    ''' </summary>
    Public ascLM As AutoCompleteStringCollection
    Public dtLM As DataTable

#Region "Functions"

    ''' <summary>
    ''' Runs Query and loads its rows into ctl. ctl is late bound, so the member calls below resolve
    ''' at run time, and any control whose type name is not one of those checked is left untouched.
    ''' </summary>
    Public Sub FillItemData(ByVal ctl As Object, ByVal Query As String, Optional ByVal SelectFirst As Boolean = True)
        Try
            Dim obj As New clsdbConnect("")

            Dim ds As DataSet = obj.ExcuteSelectQuery(Query, False)

            ' The type is matched by its full name as text, so a class derived from ComboBox does
            ' not match. Column 0 becomes Value and column 1 Description, so the query must return
            ' at least two columns.
            If ctl.GetType().ToString = "System.Windows.Forms.ComboBox" Or ctl.GetType().ToString = "FlexCell.ComboBox" Then
                ctl.Items.Clear()
                For Each dr As DataRow In ds.Tables(0).Rows
                    ctl.Items.Add(New ValueDescriptionPair(dr(0).ToString, dr(1).ToString))
                Next
                ' Index 0 is chosen only when rows came back; an empty result leaves the list
                ' cleared with nothing selected.
                If SelectFirst = True Then
                    If ctl.Items.Count > 0 Then
                        ctl.SelectedIndex = 0
                    End If
                End If
            End If

            ' Only the first column goes into AutoCompleteCustomSource, and existing entries are
            ' not cleared, so repeated calls add the same names again.
            If ctl.GetType().ToString = "System.Windows.Forms.TextBox" Then
                For Each dr As DataRow In ds.Tables(0).Rows
                    ctl.AutoCompleteCustomSource.Add(dr(0).ToString)
                Next
            End If

        Catch ex As Exception
            ' Any failure, such as a bad query or a missing column, is shown as a message, and the
            ' control keeps whatever was loaded before the error.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one pair without clearing the list, then blanks Text and sets it to the new
    ''' description.
    ''' </summary>
    Public Sub AddItemData(ByVal ctl As Object, ByVal ValueMember As Integer, ByVal DisplayMember As String)
        ctl.Items.Add(New ValueDescriptionPair(ValueMember, DisplayMember))
        ctl.text = ""
        ctl.Text = DisplayMember
    End Sub

    ''' <summary>
    ''' Call it from a KeyDown handler. Enter moves to the next control as Tab would, and
    ''' Shift+Enter moves back, since "+" means Shift in SendKeys. All other keys are ignored, and
    ''' e.Handled is not set.
    ''' </summary>
    Public Sub SetFocus(ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Return AndAlso Not e.Shift Then
            SendKeys.Send("{TAB}")
        End If
        If e.KeyCode = Keys.Return AndAlso e.Shift Then
            SendKeys.Send("+{TAB}")
        End If

    End Sub

    Public Function GetSystemName() As String
        Return My.Computer.Name()
    End Function

    ''' <summary>
    ''' Reads one value from tblSettings by key name. Quotes are doubled so that a key containing an
    ''' apostrophe still forms a valid SQL literal. Any exception returns the empty string.
    ''' </summary>
    Public Function GetSettings(ByVal KeyName As String) As String
        Dim obj As New clsdbConnect("")
        Dim strKeyValue As String = ""
        Try
            strKeyValue = obj.GetValue("SELECT [KeyValue] FROM [tblSettings] WHERE [KeyName]='" & Replace(KeyName, "'", "''") & "'")
            Return strKeyValue
        Catch ex As Exception
            Return strKeyValue
        End Try
    End Function

    ''' <summary>
    ''' Returns what GetPrintTemplate gives for the row that matches both Scheme and VchType, or
    ''' Nothing on any error. No return type is declared, so callers get an Object.
    ''' </summary>
    Public Function GetPrintScheme(ByVal VchType As String, ByVal Scheme As String)
        Dim obj As New clsdbConnect("")
        Dim PrintScheme As Object = Nothing
        Try
            PrintScheme = obj.GetPrintTemplate("SELECT [Template] FROM [tblPrintScheme] WHERE [Scheme]='" & Replace(Scheme, "'", "''") & "' AND [VchType]='" & Replace(VchType, "'", "''") & "'")
            Return PrintScheme
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Replaces a key by deleting every row with that name and then inserting one row stamped with
    ''' this machine's name, with its ID taken from GetMaxID. The two statements run separately, so
    ''' if the insert fails the key stays deleted. Errors are shown in a message box.
    ''' </summary>
    Public Sub SetSettings(ByVal KeyName As String, ByVal KeyValue As String)
        Dim obj As New clsdbConnect("")
        Try
            obj.ExecuteQuery("DELETE FROM [tblSettings] WHERE [KeyName]='" & Replace(KeyName, "'", "''") & "'")
            Dim ID As Integer = obj.GetMaxID("[ID]", "[tblSettings]")
            obj.ExecuteQuery("INSERT INTO [tblSettings]([ID],[KeyName],[KeyValue],[SystemName]) VALUES('" & ID & "','" & Replace(KeyName, "'", "''") & "','" & Replace(KeyValue, "'", "''") & "','" & Replace(GetSystemName(), "'", "''") & "')")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Function CheckPermission(ByVal Item As String, ByVal Action As Short, Optional ByVal Msg As Boolean = True) As Boolean
        Try
            If UCase(UserGroup) = "ADMIN" Then
                Return True

            Else
                Dim obj As New clsdbConnect("")
                Dim qry As String
                Dim sAction As String = ""
                ' Codes 0 to 5 follow PermissionAction, and the code picks the one bracketed
                ' column read from tblUserPermissions for this group and permission item.
                If Action = 0 Then sAction = "[VIEW]"
                If Action = 1 Then sAction = "[CREATE]"
                If Action = 2 Then sAction = "[UPDATE]"
                If Action = 3 Then sAction = "[DELETE]"
                If Action = 4 Then sAction = "[CANCEL]"
                If Action = 5 Then sAction = "[PRINT]"
                qry = "SELECT " & sAction & " FROM [tblUserPermissions] WHERE [UserGroupId]=" & UserGroupId & " AND [Permission]='" & Replace(Item, "'", "''") & "'"
                ' The answer from obj.Action decides the result. A denial shows a message only
                ' when Msg is True, so pass False to check quietly.
                If obj.Action(qry) = True Then
                    Return True
                Else
                    If Msg = True Then MsgBox("You are not permitted to perform this action", MsgBoxStyle.Exclamation)
                    Return False
                End If
            End If


        Catch ex As Exception
            ' Any exception is reported and treated as a denial.
            MsgBox(ex.Message, MsgBoxStyle.Information)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Spells an amount in Indian numbering (crore, lakh, thousand, hundred) with GRupees and
    ''' GPaise as the currency words, for example for printed bills. It works on fixed character
    ''' positions in a padded, formatted string.
    ''' </summary>
    Public Function InWords(ByVal amt)
        Dim all2a As Object = Nothing
        Dim num As Object
        Dim Lamt As Integer
        Dim I As Integer
        Dim nn(19) As String
        Dim tn(9) As String
        nn(1) = "One"
        nn(2) = "Two"       '    Units in words     '
        nn(3) = "Three"
        nn(4) = "Four"
        nn(5) = "Five"
        nn(6) = "Six"
        nn(7) = "Seven"
        nn(8) = "Eight"
        nn(9) = "Nine"
        nn(10) = "Ten"
        nn(11) = "Eleven"
        nn(12) = "Twelve"
        nn(13) = "Thirteen"
        nn(14) = "Fourteen"
        nn(15) = "Fifteen"
        nn(16) = "Sixteen"
        nn(17) = "Seventeen"
        nn(18) = "Eighteen"
        nn(19) = "Nineteen"
        tn(2) = "Twenty "
        tn(3) = "Thirty "
        tn(4) = "Forty "        'Tens in words  '
        tn(5) = "Fifty "
        tn(6) = "Sixty "
        tn(7) = "Seventy "
        tn(8) = "Eighty "
        tn(9) = "Ninety "

        num = amt
        ' "FIXED" gives at least one integer digit and exactly two decimals with no thousands
        ' separators, so 1234.5 becomes "1234.50". Left-padding to 12 characters fixes the
        ' positions: 1–2 crore, 3–4 lakh, 5–6 thousand, 7 hundreds, 8–9 tens and units, 10 the
        ' point, 11–12 paise. The layout holds at most nine integer digits.
        num = Format(num, "FIXED")
        Lamt = Len(num)
        If Lamt < 12 Then
            num = Space(12 - Lamt) & num   'Makes input to 12 digit
        End If

        ' Each pass reads a two-digit group, words it, adds the scale word if the group is
        ' non-zero, and drops those two characters. Val skips leading spaces, so " 1" reads as 1.
        ' Values 1–19 come from nn; 20 and above take a tens word plus a unit word, and nn(0) is
        ' Nothing, so 40 gives just "Forty ".
        For I = 1 To 3
            If Val(Left(num, 2)) < 20 And Val(Left(num, 2)) > 0 Then       ' Checks First 2 Digits
                all2a = all2a & nn(Val(Left(num, 2)))
            Else
                If Val(Left(num, 2)) > 19 Then
                    all2a = all2a & tn(Val(Left(num, 1)))
                    all2a = all2a & nn(Val(Right(Left(num, 2), 1)))
                End If
            End If

            If I = 1 And Val(Left(num, 2)) > 0 Then
                all2a = all2a & " Crore "           ' Crore Comes in  '
            ElseIf I = 2 And Val(Left(num, 2)) > 0 Then
                all2a = all2a & " Lakh "            '  Lakh  Comes in '
            ElseIf I = 3 And Val(Left(num, 2)) > 0 Then
                all2a = all2a & " Thousand "        ' Thousand Comes in '
            End If
            num = Mid(num, 3)
        Next

        ' Position 7 is the single hundreds digit; a 0 adds nothing.
        If Val(Left(num, 1)) > 0 Then
            all2a = all2a & nn(Val(Left(num, 1))) & " Hundred "        ' Hundred Comes in '
        End If

        ' After dropping the hundreds digit, num starts with tens and units. Mid(num, 4) below
        ' then skips those two digits and the point, which leaves only the two paise digits.
        num = Mid(num, 2)
        If Val(Left(num, 2)) < 20 And Val(Left(num, 2)) > 0 Then
            all2a = all2a & nn(Val(Left(num, 2)))
        ElseIf Val(Left(num, 2)) > 19 Then                            ' Checks First 2 Digits
            all2a = all2a & tn(Val(Left(num, 1)))
            all2a = all2a & nn(Val(Right(Left(num, 2), 1)))
        End If


        num = Mid(num, 4)

        ' num now holds only the paise digits, so "Rupees" is placed before the paise words only
        ' when paise are non-zero. Both branches append the same text.
        If Val(Left(num, 9)) > 1 Then                            ' Checks REMAINING Digits
            all2a = all2a & " " & GRupees & " "
        ElseIf Val(Left(num, 9)) = 1 Then
            all2a = all2a & " " & GRupees & " "
        End If

        ' Non-zero paise are worded with the same under-20 and tens-plus-units rules, followed by
        ' GPaise.
        If Val(num) > 0 Then
            all2a = all2a & " And "
            If Val(Left(num, 2)) < 20 And Val(Left(num, 2)) > 0 Then           ' Checks First 2 Digits
                all2a = all2a & nn(Val(Left(num, 2)))
            ElseIf Val(Left(num, 2)) > 19 Then
                all2a = all2a & tn(Val(Left(num, 1)))
                all2a = all2a & nn(Val(Right(Left(num, 2), 1)))
            End If
            all2a = all2a & " " & GPaise & " "
        End If

        ' The original amount is formatted again because num has been cut down. Whole amounts get
        ' "Rupees Only" here, and amounts with paise, which already carry Rupees, get just "Only".
        ' Trace: 1234.5 gives "One Thousand Two Hundred Thirty Four Rupees And Fifty Paise Only"
        ' with extra spaces, 500 gives "Five Hundred Rupees Only", and zero or a negative amount
        ' gives "Zero".
        num = amt
        num = Format(num, "FIXED")
        If Val(num) > 0 Then
            If Val(Right(num, 2)) > 0 Then
                all2a = all2a & " Only"
            Else
                all2a = all2a & " " & GRupees & " Only"
            End If
        Else
            all2a = "Zero"
        End If
        Return all2a

    End Function

    ''' <summary>
    ''' Writes a string value under HKEY_LOCAL_MACHINE\Software, in the application's key and then
    ''' Section, creating each level first; CreateSubKey on an existing key just opens it. Writing
    ''' under LocalMachine normally needs administrator rights, and with no handler here any failure
    ''' reaches the caller.
    ''' </summary>
    Public Sub SetRegValue(ByVal Section As String, ByVal Key As String, ByVal Value As String)
        Dim oKey As Microsoft.Win32.RegistryKey
        oKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        oKey.CreateSubKey("BELMEVEL")
        oKey.Close()

        oKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\BELMEVEL", True)
        oKey.CreateSubKey(Section)
        oKey.Close()

        oKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\BELMEVEL\" + Section, True)
        oKey.SetValue(Key, Value)
        oKey.Close()
    End Sub

    ''' <summary>
    ''' Returns the value, or the empty string when it is absent. When the section key is missing,
    ''' it first creates the key chain and reopens it writable, so even a first read needs write
    ''' access to LocalMachine.
    ''' </summary>
    Public Function GetRegValue(ByVal Section As String, ByVal Key As String)
        Dim oKey As Microsoft.Win32.RegistryKey
        oKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\BELMEVEL\" + Section, False)
        If oKey Is Nothing Then
            oKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
            oKey.CreateSubKey("BELMEVEL")
            oKey.Close()

            oKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\BELMEVEL", True)
            oKey.CreateSubKey(Section)
            oKey.Close()

            oKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\BELMEVEL\" + Section, True)
        End If
        Dim val As String = CStr(oKey.GetValue(Key, ""))
        oKey.Close()
        Return val
    End Function

    ''' <summary>
    ''' Appends to both caches in the same order. All errors, including a missing dtIM or column,
    ''' are swallowed silently. If the row is added but ascIM.Add fails, the two lists no longer
    ''' line up.
    ''' </summary>
    Public Sub IMRowsAdd(ByVal ItemID As Integer, ByVal ItemCode As String, ByVal ItemName As String, ByVal Active As Boolean)
        Try
            Dim dr As DataRow = dtIM.NewRow()
            dr("ItemID") = ItemID
            dr("ItemCode") = ItemCode
            dr("ItemName") = ItemName
            dr("Active") = Active
            dtIM.Rows.Add(dr)
            ascIM.Add(ItemName)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Updates every row with this ItemID. The comparison is late bound between the cell's Object
    ''' and the Integer.
    ''' </summary>
    Public Sub IMRowsUpdate(ByVal ItemID As Integer, ByVal ItemCode As String, ByVal ItemName As String, ByVal Active As Boolean)
        Try
            For Each dr As DataRow In dtIM.Rows
                If dr("ItemID") = ItemID Then
                    dr("ItemCode") = ItemCode
                    ' The old name is looked up before the next lines overwrite it, so the
                    ' autocomplete entry is renamed in place. IndexOf finds the first match, so
                    ' with duplicate names the first one changes; a name not found changes only
                    ' the table.
                    Dim n As Integer = ascIM.IndexOf(dr("ItemName").ToString)
                    If n >= 0 Then ascIM(n) = ItemName
                    dr("ItemName") = ItemName
                    dr("Active") = Active
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Finds the first row with this ItemID and removes that index from both dtIM and ascIM. When
    ''' no row matches, f stays False and nothing is removed; only the first match is removed.
    ''' </summary>
    Public Sub IMRowsRemove(ByVal ItemID As Integer)
        Try
            Dim I As Integer = 0
            Dim f As Boolean
            For I = 0 To dtIM.Rows.Count - 1
                If dtIM.Rows(I).Item("ItemID") = ItemID Then
                    f = True
                    Exit For
                End If
            Next
            If f = True Then
                dtIM.Rows.RemoveAt(I)
                ascIM.RemoveAt(I)
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Works like IMRowsAdd, except that the autocomplete list gets AliasName, not LedgerName.
    ''' </summary>
    Public Sub LMRowsAdd(ByVal LedgerID As Integer, ByVal LedgerName As String, ByVal AliasName As String, ByVal AccountGroupID As Integer, ByVal AccountGroup As String, ByVal CS As Boolean)
        Try
            Dim dr As DataRow = dtLM.NewRow()
            dr("LedgerID") = LedgerID
            dr("LedgerName") = LedgerName
            dr("AliasName") = AliasName
            dr("AccountGroupID") = AccountGroupID
            dr("AccountGroup") = AccountGroup
            dr("CS") = CS
            dtLM.Rows.Add(dr)
            ascLM.Add(AliasName)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rewrites every field on each row with this LedgerID; only dtLM is changed.
    ''' </summary>
    Public Sub LMRowsUpdate(ByVal LedgerID As Integer, ByVal LedgerName As String, ByVal AliasName As String, ByVal AccountGroupID As Integer, ByVal AccountGroup As String, ByVal CS As Boolean)
        Try
            For Each dr As DataRow In dtLM.Rows
                If dr("LedgerID") = LedgerID Then
                    dr("LedgerName") = LedgerName
                    dr("AliasName") = AliasName
                    dr("AccountGroupID") = AccountGroupID
                    dr("AccountGroup") = AccountGroup
                    dr("CS") = CS
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Removes the first matching ledger row and the ascLM entry at the same index, relying on both
    ''' having been filled in the same order.
    ''' </summary>
    Public Sub LMRowsRemove(ByVal LedgerID As Integer)
        Try
            Dim I As Integer = 0
            Dim f As Boolean
            For I = 0 To dtLM.Rows.Count - 1
                If dtLM.Rows(I).Item("LedgerID") = LedgerID Then
                    f = True
                    Exit For
                End If
            Next
            If f = True Then
                dtLM.Rows.RemoveAt(I)
                ascLM.RemoveAt(I)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Opens the port on every call at 9600 baud, 8 data bits, no parity, one stop bit and no
    ''' handshake, writes the text as it is and closes the port. Any codes the display needs must
    ''' already be in DisplayText. Errors, such as a port that is missing or in use, are shown in a
    ''' message box.
    ''' </summary>
    Public Sub PoleDisplay(ByVal DisplayText As String)
        Try
            Dim sp As New System.IO.Ports.SerialPort(GPoleDisplayPort, 9600, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
            sp.Handshake = IO.Ports.Handshake.None
            sp.Open()
            sp.Write(DisplayText)
            sp.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#Region "GZIP"


    ''' <summary>
    ''' The inner Using must end before ToArray so that GZipStream writes its last block and the
    ''' gzip footer. Disposing it also closes compressedStream, and MemoryStream.ToArray still works
    ''' after that.
    ''' </summary>
    Public Function Compress(ByVal data As Byte()) As Byte()
        Using compressedStream As New MemoryStream
            Using originalStream As New MemoryStream(data)
                Using zippedStream As New GZipStream(compressedStream, CompressionMode.Compress)
                    originalStream.CopyTo(zippedStream)
                End Using
            End Using
            Return compressedStream.ToArray
        End Using
    End Function


    ''' <summary>
    ''' Encodes the text to bytes with the given encoding, then gzips them. The Base64 form below is
    ''' text-safe; to reverse it, decode the Base64, run Decompress, then call GetString with the
    ''' same encoding.
    ''' </summary>
    Public Function CompressString(ByVal s As String, ByVal encoding As Encoding) As Byte()
        Return Compress(encoding.GetBytes(s))
    End Function

    Public Function CompressStringToBase64(ByVal s As String, ByVal encoding As Encoding) As String
        Return Convert.ToBase64String(CompressString(s, encoding))
    End Function

    ''' <summary>
    ''' Reads from the stream's current position to its end. Disposing the GZipStream also closes
    ''' source by default, so the caller cannot use that stream afterwards.
    ''' </summary>
    Public Function Decompress(ByVal source As IO.Stream) As Byte()
        Using CompressedStream As New GZipStream(source, CompressionMode.Decompress)
            Using originalStream As New MemoryStream
                CompressedStream.CopyTo(originalStream)
                Return originalStream.ToArray
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Wraps the array in a MemoryStream so it can use the stream overload.
    ''' </summary>
    Public Function Decompress(ByVal data As Byte()) As Byte()
        Using compressedStream As New MemoryStream(data)
            Return Decompress(compressedStream)
        End Using
    End Function


    ''' <summary>
    ''' The encoding must match the one used when the text was compressed, or the text comes out
    ''' garbled.
    ''' </summary>
    Public Function DecompressString(ByVal source As IO.Stream, ByVal encoding As Encoding) As String
        Return encoding.GetString(Decompress(source))
    End Function


#End Region

    Public Sub EComSync()
        Try
            Dim obj As New clsdbConnect("")
            ' One row per batch of items that are both Active and Cart; SOH is QtyIN minus QtyOut
            ' summed over the batch's history, so 10 in and 3 out gives 7. The LEFT JOIN keeps
            ' batches with no history, and their SOH is NULL.
            Dim sQry = "SELECT [tblItemMaster].[ItemID],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName],[tblBatch].[BatchCode],[tblBatch].[SRate],SUM([tblStockHistory].[QtyIN]-[tblStockHistory].[QtyOut]) AS SOH " & _
                    "FROM [tblItemMaster] INNER JOIN [tblBatch] ON [tblItemMaster].[ItemID]=[tblBatch].[ItemID] " & _
                    "LEFT JOIN [tblStockHistory] ON [tblBatch].[BatchCode]=[tblStockHistory].[BatchCode] " & _
                "WHERE [tblItemMaster].[Active]='True' AND [tblItemMaster].[Cart]='True' " & _
                "GROUP BY [tblItemMaster].[ItemID],[tblItemMaster].[ItemCode],[tblItemMaster].[ItemName],[tblBatch].[BatchCode],[tblBatch].[SRate]"
            Dim dt As DataTable = obj.GetDataTable(sQry, False)
            ' The table name becomes the element name of each row in the XML, and WriteXml
            ' replaces any earlier file.
            dt.TableName = "Item"
            Dim sPath As String = Application.StartupPath + "\Resources\" + GCompanyCode + "\Item.xml"
            dt.WriteXml(sPath)
            ' showUI True shows the progress dialog, and 1000 is the connection timeout in
            ' milliseconds; the file goes to GFTPUrl with the name Item.xml.
            My.Computer.Network.UploadFile(sPath, GFTPUrl & "/Item.xml", GFTPUser, GFTPPassword, True, 1000)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Exports users, companies, sales, stock and purchases in that order. Each is written next to
    ''' the executable with its schema, so the receiver can rebuild column types, and then uploaded
    ''' under the same file name. All steps share one Try, so the first failure stops the rest while
    ''' earlier uploads stay in place.
    ''' </summary>
    Public Sub AppSync()
        Try
            Dim obj As New clsdbConnect("")
            Dim qry As String
            qry = " SELECT [UserId],[UserGroupId],[DisplayName],[UserName],[Password],[Active] FROM [tblUser] ORDER BY [UserID]"
            Dim ds As DataSet = obj.ExcuteSelectQuery(qry, False)
            ds.WriteXml(Application.StartupPath + "/User.xml", XmlWriteMode.WriteSchema)
            My.Computer.Network.UploadFile(Application.StartupPath + "/User.xml", "ftp://" & GLiveAppUrl & "/User.xml", GFTPUser, GFTPPassword)

            qry = "SELECT [CompanyCode],[CompanyName],[Address],[State],[FyStartDate],[FyEndDate],[GSTIN] FROM [tblCompanyMaster]"
            ds = obj.ExcuteSelectQuery(qry, False)
            ds.WriteXml(Application.StartupPath + "/Company.xml", XmlWriteMode.WriteSchema)
            My.Computer.Network.UploadFile(Application.StartupPath + "/Company.xml", "ftp://" & GLiveAppUrl & "/Company.xml", GFTPUser, GFTPPassword)

            ' Cancelled invoices are left out, and columns are renamed to display headings.
            qry = "SELECT [InvDate] AS [Date],[InvNo],[MOP],[Party] AS [Customer],[Qty],[iDiscount] AS [Item Discount],[Taxable] AS [Taxable],[NonTaxable] AS [Non Taxable],[TaxAmt] AS [Tax Amt],[NetAmt] AS [Net Amt],[SalesMan],[BillAmt] AS [Bill Amt] FROM [tblSales] WHERE [Cancelled]='False' ORDER BY [InvId]"
            ds = obj.ExcuteSelectQuery(qry, False)
            ds.WriteXml(Application.StartupPath + "/Sales.xml", XmlWriteMode.WriteSchema)
            My.Computer.Network.UploadFile(Application.StartupPath + "/Sales.xml", "ftp://" & GLiveAppUrl & "/Sales.xml", GFTPUser, GFTPPassword)

            ' Qty is QtyIN minus QtyOut over all history rows, Cost is the plain average of PRate
            ' over those rows, and Value is Qty times Cost. For rows (in 10 at 5) and (in 30 at
            ' 7): Qty 40, Cost 6, Value 240. Items with no history are dropped by the join in
            ' WHERE.
            qry = "SELECT DISTINCT [tblItemMaster].[ItemName] AS [Item Name],tblItemMaster.ItemCode AS [Item Code],SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut) AS [Qty],[tblItemMaster].[Unit],AVG([tblStockHistory].[PRate]) AS Cost,(SUM(tblStockHistory.QtyIN-tblStockHistory.QtyOut)* AVG([tblStockHistory].[PRate])) AS Value  FROM tblItemMaster,tblStockHistory WHERE tblStockHistory.ItemID=tblItemMaster.ItemID  GROUP BY tblItemMaster.[ItemName],tblItemMaster.[ItemCode],[tblItemMaster].[Unit]"
            ds = obj.ExcuteSelectQuery(qry, False)
            ds.WriteXml(Application.StartupPath + "/Stock.xml", XmlWriteMode.WriteSchema)
            My.Computer.Network.UploadFile(Application.StartupPath + "/Stock.xml", "ftp://" & GLiveAppUrl & "/Stock.xml", GFTPUser, GFTPPassword)

            ' Unlike sales, this query has no cancellation filter, so every purchase row is
            ' exported.
            qry = "SELECT [VchDate] AS [Date],[VchNo],[MOP],[Party] AS [Supplier],[Qty],[iDiscount],[Taxable] AS [Taxable],[NonTaxable] AS [Non Taxable],[TaxAmt] AS [Tax Amt],[NetAmt] As [Net Amt],[SalesMan],[BillAmt] AS [Bill Amt] FROM [tblPurchase] ORDER BY [VchID]"
            ds = obj.ExcuteSelectQuery(qry, False)
            ds.WriteXml(Application.StartupPath + "/Purchase.xml", XmlWriteMode.WriteSchema)
            My.Computer.Network.UploadFile(Application.StartupPath + "/Purchase.xml", "ftp://" & GLiveAppUrl & "/Purchase.xml", GFTPUser, GFTPPassword)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Upgrades the schema of the current database, or of DBName when one is given, in steps.
    ''' tblVersion.Build records the last finished group, and f records whether any block backfilled
    ''' data, which decides the closing message.
    ''' </summary>
    Public Sub UpdateDB(Optional ByVal Msg As Boolean = True, Optional ByVal DBName As String = "", Optional ByVal flgVer As Boolean = False)
        Dim obj As clsdbConnect
        If DBName = "" Then
            obj = New clsdbConnect("")
        Else
            obj = New clsdbConnect(DBName)
        End If
        Dim f As Boolean = False
        Dim Ver As Integer = 0
        ' Build is read only when flgVer is True; otherwise Ver is 0 and every step runs. Case 0
        ' and any build not listed fall through to the first block, 1 jumps to Steps1, and 2 jumps
        ' past all steps.
        If flgVer = True Then
            Ver = obj.GetID("SELECT [Build] FROM [tblVersion]")
        End If
        Select Case Ver
            Case 0

            Case 1
                GoTo Steps1
            Case 2
                GoTo Steps2
        End Select

        ' Each block issues an ALTER, and only when Execute returns non-zero does it backfill the
        ' existing rows and set f. New steps should follow the same guard-then-backfill pattern.
        If obj.Execute("ALTER TABLE [tblBatch] ADD [CRatio] [float] NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblBatch] SET [CRatio]=1", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblPurchaseDetails] ADD [Pack] [float] NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblPurchaseDetails] SET [Pack]=1", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblPurchaseDetails] ADD [SUnit] [varchar](20) NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblPurchaseDetails] SET [SUnit]='NOS'", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblPurchaseDetails] ADD [Margin] [float] NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblPurchaseDetails] SET [Margin]=0", False)
            f = True
        End If

        ' The table and its default row (ID 1) are created before tblSales gets DoctorId, so the
        ' backfill below points every existing sale at that row. Neither result is checked.
        obj.Execute("CREATE TABLE [tblDoctor] ([DoctorID] [int] NOT NULL,[DoctorCode] [varchar](50) NOT NULL PRIMARY KEY,[DoctorName] [varchar](50) NULL,[Active] [bit] NULL)", False)
        obj.Execute("INSERT INTO [tblDoctor]([DoctorID],[DoctorCode],[DoctorName],[Active]) VALUES (1,'<DEFAULT>','<DEFAULT>','True')", False)
        If obj.Execute("ALTER TABLE [tblSales] ADD [DoctorId] [int] NULL,[Doctor] [varchar](50) NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblSales] SET [DoctorId]=1,[Doctor]='<DEFAULT>'", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblBatch] ADD [LID] [int] NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblBatch] SET [LID]=101", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblBatch] ADD [VchDate] [datetime] NULL,[VchNo] [varchar](20) NULL", False) <> 0 Then
            ' yyyyMMdd is a date literal that SQL Server reads the same way under any language
            ' setting. Existing batches get the migration day's date and an empty VchNo.
            obj.Execute("UPDATE [tblBatch] SET [VchDate]='" & Now.Date.ToString("yyyyMMdd") & "',[VchNo]=''", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblPurchaseDetails] ADD [Mnf] [varchar](50) NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblPurchaseDetails] SET [Mnf]='<NONE>'", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblItemMaster] ADD [DiscountPer] [float] NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblItemMaster] SET [DiscountPer]=0", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblItemMaster] ADD [DiscountPer] [float] NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblItemMaster] SET [DiscountPer]=0", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblStockHistory] ADD [Pack] [float] NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblStockHistory] SET [Pack]=1", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblSales] ADD [QtySU] [float] NULL,[QtyMU] [float] NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblSales] SET [QtySU]=0,[QtyMU]=0", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblItemMaster] ADD [SURate] [float] NULL,[SUMRP] [float] NULL", False) <> 0 Then
            ' Per-unit prices are derived by dividing by CRatio; Rate 120 with CRatio 12 gives
            ' SURate 10.
            obj.Execute("UPDATE [tblItemMaster] SET [SURate]=[Rate]/[CRatio],[SUMRP]=[MRP]/[CRatio]", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblBatch] ADD [SURate] [float] NULL,[SUMRP] [float] NULL", False) <> 0 Then
            ' In a full run, tblBatch.CRatio was added and set to 1 above, so rows backfilled in
            ' the same pass get SURate equal to Rate.
            obj.Execute("UPDATE [tblBatch] SET [SURate]=[Rate]/[CRatio],[SUMRP]=[MRP]/[CRatio]", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblPurchaseDetails] ADD [SURate] [float] NULL,[SUMRP] [float] NULL", False) <> 0 Then
            ' This divides by Pack, which is backfilled to 1 above when it is added in the same
            ' pass.
            obj.Execute("UPDATE [tblPurchaseDetails] SET [SURate]=[SRate]/[Pack],[SUMRP]=[MRP]/[Pack]", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblSalesDetails] ADD [Mnf] [varchar](50) NULL,[QtySU] [float] NULL,[QtyMU] [float] NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblSalesDetails] SET [Mnf]='<NONE>',[QtySU]=0,[QtyMU]=0", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblSales] ADD [DoctorFee] [float] NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblSales] SET [DoctorFee]=0", False)
            f = True
        End If

        ' Build is set to 1 whether or not any block changed anything, so the next run with flgVer
        ' starts at Steps1.
        obj.Execute("UPDATE [tblVersion] SET [Build] = 1", False)

Steps1:
        If obj.Execute("ALTER TABLE [tblLedger] ADD [DrugsLicense] [varchar](50) NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblLedger] SET [DrugsLicense]=''", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblSales] ADD [DrugsLicense] [varchar](50) NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblSales] SET [DrugsLicense]=''", False)
            f = True
        End If


        If obj.Execute("ALTER TABLE [tblSalesDetails] ADD [Bundle] [varchar](20) NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblSalesDetails] SET [Bundle]=''", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblItemMaster] ADD [Bundle] [varchar](20) NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblItemMaster] SET [Bundle]=''", False)
            f = True
        End If

        ' A full run already reached the LID block above. The backfill to 0 here runs only when
        ' Execute returns non-zero for this ALTER.
        If obj.Execute("ALTER TABLE [tblBatch] ADD [LID] [int] NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblBatch] SET [LID]=0", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblSalesDetails] ADD [Composition] [nvarchar](50) NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblSalesDetails] SET [Composition]=''", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblStockJournalDetails] ADD [Mnf] [nvarchar](50) NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblStockJournalDetails] SET [Mnf]=''", False)
            f = True
        End If

        If obj.Execute("ALTER TABLE [tblStockJournalDetails] ADD [Bundle] [varchar](20) NULL", False) <> 0 Then
            obj.Execute("UPDATE [tblStockJournalDetails] SET [Bundle]=''", False)
            f = True
        End If


        ' With Build at 2, later runs with flgVer jump straight to Steps2 and skip every step.
        obj.Execute("UPDATE [tblVersion] SET [Build] = 2", False)

Steps2:

        ' "Updated" appears only when Msg is True and at least one block ran its backfill.
        If Msg = True Then
            If f = True Then
                MsgBox("Updated")
            End If
        End If
    End Sub

#End Region


End Module
