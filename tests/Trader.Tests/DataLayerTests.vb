Imports System.Data.SqlClient

' mdlMain's own routines and the data classes against the SQL Server stand-in.
<Collection("Server")>
Public Class DataLayerTests
    ''' <summary>
    ''' Shared by every test in the class to seed rows and read back what the routines under test
    ''' wrote.
    ''' </summary>
    Private ReadOnly Demo As New clsdbConnect("")

    <Fact>
    Public Sub SetSettings_replaces_the_value_that_GetSettings_reads()
        SetSettings("TestKey", "first")
        ' The count below proves this second write updated the key's row rather than adding one.
        SetSettings("TestKey", "second")
        Assert.Equal("second", GetSettings("TestKey"))
        Assert.Equal(1, Demo.GetCount("SELECT COUNT(*) FROM [tblSettings] WHERE [KeyName]='TestKey'"))
        ' A key with no row must read back as an empty string rather than throw.
        Assert.Equal("", GetSettings("NoSuchKey"))
    End Sub

    <Fact>
    Public Sub CheckPermission_lets_admin_through_and_a_group_only_where_its_row_allows()
        UserGroup = "ADMIN"
        ' ADMIN is let through for Delete without the test inserting any permission row.
        Assert.True(CheckPermission("Doctor", PermissionAction.Delete, False))
        UserGroup = "SALES"
        UserGroupId = 77
        ' The group's row grants VIEW and denies CREATE for Doctor only. Permission rows are keyed
        ' by UserGroupId, not by the group name.
        Demo.ExecuteQuery("INSERT INTO [tblUserPermissions]([UserGroupId],[Permission],[VIEW],[CREATE]) VALUES(77,'Doctor','True','False')")
        Assert.True(CheckPermission("Doctor", PermissionAction.View, False))
        Assert.False(CheckPermission("Doctor", PermissionAction.Create, False))
        ' A form with no row for the group is refused, so a missing row counts as a denial.
        Assert.False(CheckPermission("Party", PermissionAction.View, False))
        ' Restores the admin group so later tests in the shared session are not held back by
        ' SALES.
        UserGroup = "ADMIN"
    End Sub

    <Fact>
    Public Sub UpdateDB_adds_its_columns_once_and_a_second_run_changes_nothing()
        Dim temp As New clsdbConnect("TPPTEMP")
        Assert.DoesNotContain("CRatio", ColumnNames(temp, "tblBatch"))
        ' The first run against TPPTEMP, which starts without CRatio, shows exactly one message.
        Assert.Equal({"Updated"}, MessageBoxes.Answer(Sub() UpdateDB(True, "TPPTEMP")))
        Dim columns As List(Of String) = ColumnNames(temp, "tblSales")
        Assert.Contains("DoctorId", columns)
        Assert.Contains("DrugsLicense", columns)
        Assert.Contains("CRatio", ColumnNames(temp, "tblBatch"))
        Assert.Equal("<DEFAULT>", temp.GetValue("SELECT [DoctorName] FROM [tblDoctor] WHERE [DoctorID]=1"))
        ' A second run shows nothing and leaves the columns and the single doctor row as they
        ' were.
        Assert.Empty(MessageBoxes.Answer(Sub() UpdateDB(True, "TPPTEMP")))
        Assert.Equal(columns, ColumnNames(temp, "tblSales"))
        Assert.Equal(1, temp.GetCount("SELECT COUNT(*) FROM [tblDoctor]"))
    End Sub

    Private Shared Function ColumnNames(ByVal db As clsdbConnect, ByVal table As String) As List(Of String)
        ' SELECT * fills the DataTable's schema even when the table is empty, so its columns list
        ' the table's fields.
        Return db.GetDataTable("SELECT * FROM [" & table & "]", False).Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToList()
    End Function

    <Fact>
    Public Sub FillItemData_fills_a_combo_box_with_value_and_description()
        Dim cbo As New ComboBox
        FillItemData(cbo, "SELECT [LedgerID],[LedgerName] FROM [tblLedger] WHERE [LedgerID] IN (3,5) ORDER BY [LedgerID]")
        Assert.Equal(2, cbo.Items.Count)
        Assert.Equal(0, cbo.SelectedIndex)
        ' Each item pairs the first column, as text, with the second column, which ToString
        ' returns.
        Assert.Equal("3", CType(cbo.Items(0), mdlMain.ValueDescriptionPair).Value)
        Assert.Equal(Demo.GetValue("SELECT [LedgerName] FROM [tblLedger] WHERE [LedgerID]=5"), cbo.Items(1).ToString())
    End Sub

    <Fact>
    Public Sub SQLBulkQuery_whose_second_statement_fails_leaves_no_row_of_the_first()
        Dim ok As Boolean = True
        ' The lambda assigns to ok so the Boolean result escapes MessageBoxes.Answer, which
        ' returns the messages shown.
        Dim shown As List(Of String) = MessageBoxes.Answer(Sub() ok = Demo.SQLBulkQuery("INSERT INTO [tblArea]([AreaID],[Area]) VALUES(900,'BULK')" & vbCrLf & "INSERT INTO [tblNoSuchTable]([X]) VALUES(1)"))
        Assert.False(ok)
        Assert.Single(shown)
        ' The first statement's row 900 must be gone after the second fails.
        Assert.False(Demo.isExist("SELECT * FROM [tblArea] WHERE [AreaID]=900"))
        Assert.True(Demo.SQLBulkQuery("INSERT INTO [tblArea]([AreaID],[Area]) VALUES(901,'BULK')" & vbCrLf & "UPDATE [tblArea] SET [Area]='BULK2' WHERE [AreaID]=901"))
        Assert.Equal("BULK2", Demo.GetValue("SELECT [Area] FROM [tblArea] WHERE [AreaID]=901"))
    End Sub

    <Fact>
    Public Sub InWords_spells_rupees_and_paise_as_the_code_builds_them()
        ' The double spaces before And and Only are kept exactly as InWords builds them. 1234.56
        ' splits into 1234 rupees and 56 paise.
        Assert.Equal("One Thousand Two Hundred Thirty Four Rupees  And Fifty Six Paise  Only", InWords(1234.56))
    End Sub

    <Fact>
    Public Sub Server_connection_reads_the_setup_database_by_three_part_name()
        Dim dt As DataTable = New clsServerConnect().GetDataTable("SELECT [CompanyCode] FROM [TPPSETUP].[dbo].[tblCompany]")
        Assert.Equal("DEMO", dt.Rows(0)(0).ToString())
        Assert.True(New CT().ServerTest())
    End Sub
End Class
