''' <summary>
''' Runs a financial year-end rollover for the current company. It restores a template database
''' backup under a new company's name, copies master tables from the current company's database into
''' it, and writes opening stock and ledger balances summed up to a cut-off date. When asked, it
''' also copies vouchers dated on or after a split date, then registers the new company code in the
''' setup database. Apply drives the order CreateNewDB, UpdateDB, MigrateData and then SplitData,
''' and registration runs only when no data step reports an error. CreateNewDB returns True for
''' success, while MigrateData and SplitData return True for failure, so each caller reads the flag
''' the opposite way.
''' </summary>
Public Class frmEOY
    ''' <summary>
    ''' Recomputes the position on every resize from frmMain's width and height, with fixed pixel
    ''' offsets, so the form stays near the middle of frmMain's dimensions; frmMain's own screen
    ''' position is not used.
    ''' </summary>
    Private Sub frmEOY_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        Me.Left = frmMain.Size.Width / 2 - Me.Size.Width / 2 - 10
        Me.Top = frmMain.Size.Height / 2 - Me.Size.Height / 2 - 42
    End Sub

    Private Sub frmEOY_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 works as the Apply shortcut only while btnApply is enabled, and Escape closes only
        ' while btnClose is enabled; both buttons are disabled while MigrateData or SplitData
        ' runs, so neither key can start a second run or close the form mid-way.
        If e.KeyCode = Keys.F2 AndAlso btnApply.Enabled Then
            Apply(sender, e)
        End If
        If e.KeyCode = Keys.Escape AndAlso btnClose.Enabled Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Handles btnApply and the F2 key. The steps run in a fixed order because each one needs the
    ''' one before it: the code check comes before anything is created, the database is created
    ''' before tables are filled, and the company is registered last. Any exception not caught
    ''' deeper lands in the outer Catch, which restores the cursor and shows the message.
    ''' </summary>
    Private Sub Apply(sender As Object, e As System.EventArgs) Handles btnApply.Click
        Try
            'CreateNewDB 
            'Insert Company Details Table
            'using migrate data write new sql script to copy image 
            'Copy Folder
            If GCompanyCode = "DEMO" Then
                ' The DEMO company is refused before any database or file is touched.
                MsgBox("Demo Company Can't Year End", MsgBoxStyle.Information)
                Exit Sub
            End If

            Dim oconnect As New clsdbConnect("TPPSETUP")
            ' Checking the new code against tblCompany first means a code already in use stops the
            ' run before a database is created; quotes in the code are doubled so the literal
            ' stays intact.
            If oconnect.isDuplicate("SELECT COUNT(*) FROM [tblCompany] WHERE [CompanyCode]='" & txtNewCompanyCode.Text.Replace("'", "''") & "'") Then
                Cursor = Cursors.Arrow
                MsgBox("Company Code already used try another one", MsgBoxStyle.Information)
                Exit Sub
            Else
                Cursor = Cursors.WaitCursor
            End If
            Dim success As Boolean
            Dim sql As String
            ' Database names are the company code prefixed with "TPP"; for example, the new code
            ' ABC_2024_2025 gives TPPABC_2024_2025, and the source is the current company's
            ' database.
            Dim DestDB As String = "TPP" & txtNewCompanyCode.Text
            Dim Source As String = "TPP" & GCompanyCode
            'Fy_2011_2012
            If CreateNewDB(DestDB) = False Then
                Cursor = Cursors.Arrow
                MsgBox("Database creation Problem", MsgBoxStyle.Information)
                Exit Sub
            End If
            ' Called with the destination name after CreateNewDB has made the database and before
            ' any table is filled.
            UpdateDB(False, DestDB, False)

            ' MigrateData returns True on failure, so its result goes straight into failed;
            ' SplitData runs only after a migration that did not fail and only when the split box
            ' is ticked.
            Dim failed As Boolean = MigrateData(Source, DestDB)
            If failed = False AndAlso chkSplitData.Checked = True Then
                failed = SplitData(Source, DestDB)
            End If
            ' The new company is registered only when the data steps report no error.
            If failed = False Then
                ' A fresh setup connection is used for the registration insert; the new company is
                ' stored with Lock 'False', Active 'True' and the global ClientID.
                oconnect = New clsdbConnect("TPPSETUP")
                sql = "INSERT INTO [tblCompany]([CompanyCode],[CompanyName],[Lock],[Active],[ClientID]) VALUES('" & txtNewCompanyCode.Text.Replace("'", "''") & "','" & txtCompanyName.Text.Replace("'", "''") & "','False','True','" & ClientID & "')"
                ' ExecuteQuery returns the rows written, so one row is success.
                If oconnect.ExecuteQuery(sql) > 0 Then
                    success = True
                End If
            End If
            'copy image folder
            Try
                ' The folder under Resources named after the current code is copied to one named
                ' after the new code. This runs even when a data step failed, and its errors are
                ' swallowed so that a folder problem never replaces the result message.
                Dim DestFolder As String = Application.StartupPath & "\Resources\" & txtNewCompanyCode.Text
                Dim SourceFolder As String = Application.StartupPath & "\Resources\" & GCompanyCode
                If IO.Directory.Exists(SourceFolder) = True Then
                    ' An existing destination folder is left untouched rather than merged or
                    ' overwritten.
                    If IO.Directory.Exists(DestFolder) = False Then
                        My.Computer.FileSystem.CopyDirectory(SourceFolder, DestFolder)
                    End If
                End If
            Catch ex As Exception

            End Try
            Cursor = Cursors.Arrow
            ' The completion message appears only when the registration insert wrote a row; if no
            ' row was written, Apply ends with no message.
            If success = True Then
                MsgBox("End of year completed", MsgBoxStyle.OkOnly)
            End If
        Catch ex As Exception
            Cursor = Cursors.Arrow
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when every step runs and False on any exception. The target name is built from
    ''' "TPP" and txtNewCompanyCode.Text. The template backup is copied from Resources to a temp
    ''' folder and restored as TPPTEMP. Its files are pointed at the new names, the database is
    ''' taken offline, the physical files are renamed, and it is brought back online. Finally the
    ''' logical files and the database itself are renamed, which frees the TPPTEMP name for the next
    ''' run.
    ''' </summary>
    Public Function CreateNewDB(ByVal DestDB As String) As Boolean
        Try
            Dim Company As String = "TPP" & txtNewCompanyCode.Text
            'create new db
            'change file location 
            Dim FILENAME As String = "C:\TSDATA\SQLData\TPPTEMP.mdf"
            Dim FILENAME_log As String = "C:\TSDATA\SQLData\TPPTEMP_log.ldf"
            ' The temp folder is created if missing so the backup copy below has a place to go.
            If IO.Directory.Exists("C:\TSDATA\Temp") = False Then
                IO.Directory.CreateDirectory("C:\TSDATA\Temp")
            End If
            Dim BackupFile As String = "C:\TSDATA\Temp\TPPTEMP.BAK"
            ' A stale backup from an earlier run is deleted first because File.Copy without the
            ' overwrite flag throws when the target already exists.
            If IO.File.Exists(BackupFile) Then
                IO.File.Delete(BackupFile)
            End If
            Dim SourceFile As String = Application.StartupPath & "\Resources\TPPTEMP.BAK"
            ' The template is copied only when it exists in Resources.
            If IO.File.Exists(SourceFile) Then
                IO.File.Copy(SourceFile, BackupFile)
            End If
            Dim oServerConnect As New clsServerConnect
            Dim sql As String
            ' MOVE places the restored data and log files at the TPPTEMP paths, and REPLACE lets
            ' the restore overwrite a TPPTEMP database left from an earlier run.
            sql = "RESTORE DATABASE [TPPTEMP] FROM DISK = '" & BackupFile & "' WITH RECOVERY, MOVE 'TPPTEMP' TO '" & FILENAME & "', MOVE 'TPPTEMP_log' TO '" & FILENAME_log & "', REPLACE"
            oServerConnect.ExecuteQuery(sql)
            ' MODIFY FILE with FILENAME only records the new path in SQL Server's catalog; the
            ' file on disk keeps its old name until the database is offline and the file is moved,
            ' which is why the offline, move and online steps follow.
            sql = "ALTER DATABASE [TPPTEMP] MODIFY FILE (NAME = 'TPPTEMP', FILENAME = 'C:\TSDATA\SQLData\" & Company.Replace("'", "''") & ".mdf')"
            oServerConnect.ExecuteQuery(sql)
            sql = "ALTER DATABASE [TPPTEMP] MODIFY FILE (NAME = 'TPPTEMP_log', FILENAME = 'C:\TSDATA\SQLData\" & Company.Replace("'", "''") & "_log.ldf')"
            oServerConnect.ExecuteQuery(sql)
            ' ROLLBACK IMMEDIATE ends open sessions, so the offline switch does not wait and the
            ' files are released for File.Move.
            sql = "ALTER DATABASE [TPPTEMP] SET OFFLINE WITH ROLLBACK IMMEDIATE"
            oServerConnect.ExecuteQuery(sql)
            'Rename File and Log
            Dim filename1 As String = "C:\TSDATA\SQLData\TPPTEMP.mdf"
            Dim filename2 As String = "C:\TSDATA\SQLData\" & Company & ".mdf"
            ' File.Move throws if a file with the target name already exists, for example
            ' TPPABC_2024_2025.mdf from an earlier attempt; the exception sends control to the
            ' Catch and the method returns False.
            System.IO.File.Move(filename1, filename2)
            filename1 = "C:\TSDATA\SQLData\TPPTEMP_log.ldf"
            filename2 = "C:\TSDATA\SQLData\" & Company & "_log.ldf"
            System.IO.File.Move(filename1, filename2)
            ' Going back online opens the files at the paths recorded by the MODIFY FILE
            ' statements above, which now match the moved files.
            sql = "ALTER DATABASE [TPPTEMP] SET ONLINE"
            oServerConnect.ExecuteQuery(sql)
            'rename file in database
            sql = "ALTER DATABASE [TPPTEMP] MODIFY FILE (NAME = TPPTEMP, NEWNAME = [" & EscapeIdentifier(Company) & "])"
            oServerConnect.ExecuteQuery(sql)
            sql = "ALTER DATABASE [TPPTEMP] MODIFY FILE (NAME = TPPTEMP_log, NEWNAME = [" & EscapeIdentifier(Company) & "_log])"
            oServerConnect.ExecuteQuery(sql)

            'rename Database TppTemp
            sql = "ALTER DATABASE [TPPTEMP] MODIFY NAME = [" & EscapeIdentifier(Company) & "]"
            oServerConnect.ExecuteQuery(sql)
            Application.DoEvents()

            oServerConnect.CloseConnection()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns True when an exception reaches the outer Catch, and otherwise False, because a
    ''' Boolean function that reaches End Function without a Return gives its default value. Most
    ''' master tables are emptied in the destination and refilled with INSERT ... SELECT *, which
    ''' needs the same columns in the same order on both sides. Stock and ledger balances are not
    ''' copied row for row. They are summed up to EndDate and written as opening rows dated at the
    ''' new year's start.
    ''' </summary>
    Public Function MigrateData(ByVal SourceDB As String, ByVal DestDB As String) As Boolean
        'tblUSerGroup
        'tblUser
        'FAM
        'tblAccountGroup NG
        'Category NG
        'tblItemMaster
        'tblPriceList
        'tblBatch
        'tblStockHistory
        'tblReceipt
        'tblEmployeeMaster
        'tblLedger,tblAccounts
        'AREA
        'tblMnf
        'tblCostCenter
        'tblDoctor
        'tblArea
        'tblVchType
        'tblUnit
        'tblCounter
        'tblSettings
        'tblUserPermissions
        'tblCompanyMaster
        Try
            ' Both names are escaped once here, so every statement below can wrap them in [ ] as
            ' they stand.
            DestDB = EscapeIdentifier(DestDB)
            SourceDB = EscapeIdentifier(SourceDB)
            ' pbar follows the table steps, and pb2 follows the per-row loops inside the stock and
            ' ledger steps.
            pbar.Value = 0
            pbar.Maximum = 33
            pbar.Visible = True
            btnApply.Enabled = False
            btnClose.Enabled = False
            Dim sql As String
            Dim oConnect As New clsServerConnect
            ' EndDate defaults to the global FyEndDate. With a split date it becomes the second
            ' before midnight of the previous day: a split date of 01-Apr-2024 gives 31-Mar-2024
            ' 23:59:59, so every voucher on 31 March counts toward the balances.
            Dim EndDate As DateTime = FyEndDate
            If chkSplitData.Checked = True Then
                EndDate = dtpSplitDate.Value.Date
                EndDate = EndDate.AddDays(-1)
                EndDate = EndDate.AddHours(23)
                EndDate = EndDate.AddMinutes(59)
                EndDate = EndDate.AddSeconds(59)
            End If


            'tblUserGroup--------------------------------------------------------------------------------------------
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblUserGroup]"
            ' Emptying the table first means the destination holds only the source's rows, not the
            ' template's.
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblUserGroup] SELECT * FROM [" & SourceDB & "].[dbo].[tblUserGroup] ORDER BY [UserGroupId]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1
            'tblUser-----------------------------------------------------------------------------------------------------
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblUser]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblUser] SELECT * FROM  [" & SourceDB & "].[dbo].[tblUser] ORDER BY [UserId]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1

            'tblAccountGroup--------------------------------------------------------------------------------------
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblAccountGroup]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblAccountGroup] SELECT * FROM [" & SourceDB & "].[dbo].[tblAccountGroup]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1
            'tblCategories---------------------------------------------------------------------------------------
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblCategories]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblCategories] SELECT * FROM [" & SourceDB & "].[dbo].[tblCategories]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1
            'tblHSN----------------------------------------------------------------------------------------------
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblHSN]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblHSN] SELECT *  FROM [" & SourceDB & "].[dbo].[tblHSN]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1
            'tblAgent------------------------------------------------------------------------------------------------
            pbar.Value = pbar.Value + 1
            'tblItemMaster---------------------------------------------------------------------------------------
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblItemMaster]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblItemMaster] SELECT *  FROM [" & SourceDB & "].[dbo].[tblItemMaster]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1
            Application.DoEvents()
            'tblPriceList------------------------------------------------------------------------------------------
            pbar.Value = pbar.Value + 1
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblPriceList]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblPriceList] SELECT *  FROM [" & SourceDB & "].[dbo].[tblPriceList]"
            oConnect.ExecuteQuery(sql)
            ' The price list details are cleared and copied after their header table.
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblPriceListDetail]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblPriceListDetail] SELECT *  FROM [" & SourceDB & "].[dbo].[tblPriceListDetail]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1
            Application.DoEvents()
            'tblStockHistory & Opening Entry------------------------------
            Dim oData1 As New clsdbConnect("")
            Dim ds As DataSet

            ' With BarCode on, opening stock is written per batch and per MRP, cost centre and
            ' expiry group; otherwise it is written once per item.
            If BarCode = True Then
                ' Batches are copied before the stock rows are built, so the later cleanup and
                ' joins can match them by BatchCode, ItemID and BatchId.
                sql = "DELETE FROM [" & DestDB & "].[dbo].[tblBatch]"
                oConnect.ExecuteQuery(sql)
                sql = "INSERT INTO [" & DestDB & "].[dbo].[tblBatch] SELECT *  FROM [" & SourceDB & "].[dbo].[tblBatch]"
                oConnect.ExecuteQuery(sql)
                sql = "SELECT [BatchId],[BatchType],[BatchCode],[ItemID],[PRate],[CRate],[SRate],[MRP],[Active] FROM [" & SourceDB & "].[dbo].[tblBatch]"
                ds = oData1.ExcuteSelectQuery(sql, False)
                Application.DoEvents()
                pb2.Visible = True
                pb2.Value = 0
                pb2.Maximum = ds.Tables(0).Rows.Count
                ' stkId starts at the value GetMaxID gives for the destination's tblStockHistory
                ' and goes up by one after each opening row is inserted.
                Dim stkId As Integer = oData1.GetMaxID("[StockHisId]", "[" & DestDB & "].[dbo].[tblStockHistory]")
                For Each drC As DataRow In ds.Tables(0).Rows
                    Try
                        ' For each source batch, this sums quantity in minus quantity out and the
                        ' purchase value up to EndDate, giving one result row per MRP, cost centre
                        ' and expiry. For example, 10 received and 4 issued at MRP 50 in cost
                        ' centre 1 gives a Balance of 6.
                        sql = "SELECT [ExpDate],[CostCenterId],[MRP],SUM([QtyIN]-[QtyOut]) AS Balance,SUM([PValue]) AS Value FROM [" & SourceDB & "].[dbo].[tblStockHistory] WHERE [BatchCode]='" & drC.Item("BatchCode").ToString.Replace("'", "''") & "' AND [VchDate]<='" & EndDate & "' GROUP BY [MRP],[CostCenterId],[ExpDate]"
                        Dim ds1 As DataSet = oData1.ExcuteSelectQuery(sql, False)
                        For Each drC1 As DataRow In ds1.Tables(0).Rows
                            ' Groups whose Balance is NULL are skipped.
                            If IsDBNull(drC1.Item("Balance")) = False Then
                                Dim valid As Boolean = False
                                ' When chkAvoidNegativeBatch is ticked, only positive balances
                                ' become opening rows. When it is not ticked, zero and negative
                                ' balances are written too, so a Balance of -2 is stored as QtyIN
                                ' -2.
                                If chkAvoidNegativeBatch.Checked = True Then
                                    If Val(drC1.Item("Balance")) > 0 Then
                                        valid = True
                                    End If
                                Else
                                    valid = True
                                End If
                                If valid = True Then
                                    ' The opening row is dated at the new year's start, without a
                                    ' time part. RefId and ItemID both take the item id, the rates
                                    ' come from the batch, and MRP, expiry and cost centre come
                                    ' from the group. VchTypeID is 0 and PValue holds the summed
                                    ' value.
                                    sql = "INSERT INTO [" & DestDB & "].[dbo].[tblStockHistory]  ([StockHisId],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[BatchId],[BatchType],[BatchCode],[QtyIN],[PRate],[SRate],[CRate],[MRP],[ExpDate],[CostCenterId],[VchTypeID],[PValue]) " & _
                                    "VALUES(" & stkId & ",'Opening','Opening','" & dtpFyStartDate.Value.Date & "'," & _
                                    drC.Item("ItemID") & "," & drC.Item("ItemID") & "," & drC.Item("BatchId") & ",'" & drC.Item("BatchType").ToString.Replace("'", "''") & "','" & drC.Item("BatchCode").ToString.Replace("'", "''") & "'," & Val(drC1.Item("Balance")) & "," & _
                                    Val(drC.Item("PRate")) & "," & Val(drC.Item("SRate")) & "," & Val(drC.Item("CRate")) & "," & Val(drC1.Item("MRP")) & ",'" & drC1.Item("ExpDate").ToString & "'," & Val(drC1.Item("CostCenterId")) & ",0," & Val(drC1.Item("Value")) & ")"
                                    oConnect.ExecuteQuery(sql)
                                    stkId = stkId + 1
                                    Application.DoEvents()
                                End If
                            End If
                        Next
                        Application.DoEvents()
                        pb2.Value = pb2.Value + 1
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                Next
                ' This cleanup runs only when the box is ticked, after all opening rows exist.
                If chkAvoidNegativeBatch.Checked = True Then
                    For Each drC As DataRow In ds.Tables(0).Rows
                        ' Batches of any type except WS are removed from the destination when no
                        ' opening row carries their BatchCode; a False result from isDuplicate is
                        ' taken to mean the count found nothing.
                        If drC.Item("BatchType") <> "WS" Then
                            If oConnect.isDuplicate("SELECT COUNT(*) FROM [" & DestDB & "].[dbo].[tblStockHistory] WHERE [BatchCode]='" & drC.Item("BatchCode").ToString.Replace("'", "''") & "'") = False Then
                                sql = "DELETE FROM [" & DestDB & "].[dbo].[tblBatch] WHERE [BatchCode]='" & drC.Item("BatchCode").ToString.Replace("'", "''") & "'"
                                oConnect.ExecuteQuery(sql)
                            End If
                        End If
                        ' For MNF batches, the item itself is removed from tblItemMaster when no
                        ' opening row references its ItemID.
                        If drC.Item("BatchType") = "MNF" Then
                            If oConnect.isDuplicate("SELECT COUNT(*) FROM [" & DestDB & "].[dbo].[tblStockHistory] WHERE [ItemID]=" & drC.Item("ItemID").ToString) = False Then
                                sql = "DELETE FROM [" & DestDB & "].[dbo].[tblItemMaster] WHERE [ItemID]=" & drC.Item("ItemID").ToString
                                oConnect.ExecuteQuery(sql)
                            End If
                        End If
                    Next
                End If
                ' Stock rows with no BatchCode take batch fields from a batch with the same
                ' ItemID. When an item has several batches, the join matches more than one batch,
                ' and SQL Server takes the values from one of them with no defined choice.
                sql = "UPDATE SH SET SH.[BatchId]=BC.[BatchId],SH.[BatchType]=BC.[BatchType],SH.[BatchCode]=BC.[BatchCode] FROM [" & DestDB & "].[dbo].[tblStockHistory] SH INNER JOIN [" & DestDB & "].[dbo].[tblBatch] BC ON SH.[ItemID]=BC.[ItemID] WHERE SH.[BatchCode] IS NULL"
                oConnect.ExecuteQuery(sql)
            Else
                ' Without BarCode, opening stock is built per item, with rates and MRP taken from
                ' the item master.
                sql = "SELECT [ItemID],[PRate],[SRate],[CRate],[MRP] FROM [" & SourceDB & "].[dbo].[tblItemMaster]"
                ds = oData1.ExcuteSelectQuery(sql, False)
                Application.DoEvents()
                pb2.Visible = True
                pb2.Value = 0
                pb2.Maximum = ds.Tables(0).Rows.Count
                Dim stkId As Integer = oData1.GetMaxID("[StockHisId]", "[" & DestDB & "].[dbo].[tblStockHistory]")
                For Each drC As DataRow In ds.Tables(0).Rows
                    Try
                        ' An aggregate with no GROUP BY always returns exactly one row, and its
                        ' sums are NULL when the item has no history up to EndDate; the NULL check
                        ' below skips that case.
                        sql = "SELECT (SUM(QtyIN)-SUM(QtyOut)) AS Balance,SUM(PValue) AS Value FROM [" & SourceDB & "].[dbo].[tblStockHistory] WHERE [ItemID]=" & drC.Item("ItemID").ToString & " AND [VchDate]<='" & EndDate & "'"
                        Dim ds1 As DataSet = oData1.ExcuteSelectQuery(sql, False)
                        For Each drC1 As DataRow In ds1.Tables(0).Rows
                            If IsDBNull(drC1.Item("Balance")) = False Then
                                ' Only zero balances are skipped here; a negative balance is
                                ' written. For example, 5 in and 7 out gives QtyIN -2.
                                If Val(drC1.Item("Balance")) = 0 Then Continue For
                                ' ExpDate is written empty, CostCenterId as 1 and VchTypeID as 0.
                                ' The date is dtpFyStartDate.Value, with the picker's time part,
                                ' whereas the batch branch uses .Date.
                                sql = "INSERT INTO [" & DestDB & "].[dbo].[tblStockHistory]([StockHisId],[VchType],[ParentVoucher],[VchDate],[RefId],[ItemID],[QtyIN],[PRate],[SRate],[CRate],[MRP],[ExpDate],[CostCenterId],[VchTypeID],[PValue]) " & _
                                "VALUES(" & stkId & ",'Opening','Opening','" & dtpFyStartDate.Value & "'," & _
                                drC.Item("ItemID") & "," & drC.Item("ItemID") & "," & Val(drC1.Item("Balance")) & "," & _
                                Val(drC.Item("PRate")) & "," & Val(drC.Item("SRate")) & "," & Val(drC.Item("CRate")) & "," & Val(drC.Item("MRP")) & ",'',1,0," & Val(drC1.Item("Value")) & ")"
                                oConnect.ExecuteQuery(sql)
                                stkId = stkId + 1
                                Application.DoEvents()
                            End If
                        Next
                    Catch ex As Exception
                        ' The error shows and the item is skipped; pb2 still advances because its
                        ' increment sits after the Try.
                        MsgBox(ex.Message)
                    End Try
                    Application.DoEvents()
                    pb2.Value = pb2.Value + 1
                Next
            End If
            ' The opening rows count in sales units by their batch's pack, or by their item's when
            ' they have no batch, as the vouchers' rows do.
            sql = "UPDATE SH SET SH.[Pack]=BC.[CRatio] FROM [" & DestDB & "].[dbo].[tblStockHistory] SH INNER JOIN [" & DestDB & "].[dbo].[tblBatch] BC ON SH.[BatchId]=BC.[BatchId] WHERE SH.[Pack] IS NULL"
            oConnect.ExecuteQuery(sql)
            ' This runs after the batch pass, so it fills only rows the batch join left NULL, such
            ' as item-level rows or rows whose BatchId matches no batch.
            sql = "UPDATE SH SET SH.[Pack]=IM.[CRatio] FROM [" & DestDB & "].[dbo].[tblStockHistory] SH INNER JOIN [" & DestDB & "].[dbo].[tblItemMaster] IM ON SH.[ItemID]=IM.[ItemID] WHERE SH.[Pack] IS NULL"
            oConnect.ExecuteQuery(sql)
            ' pb2 is hidden between loops and reused for the ledger loop.
            pb2.Visible = False
            pbar.Value = pbar.Value + 1
            'tblEmployeeMaster-----------------------------------------------------------------------------------------
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblEmployeeMaster]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblEmployeeMaster] SELECT * FROM [" & SourceDB & "].[dbo].[tblEmployeeMaster]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1
            'tblLedger------------------------------------------------------------------------------------------
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblLedger]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblLedger] SELECT * FROM [" & SourceDB & "].[dbo].[tblLedger] ORDER BY [LedgerID]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1
            'tblAccounts-------------------------------------------------------------------------------------------------
            Dim ds2 As DataSet
            ' Ledgers are read from the source in LedgerID order; those with a NULL Type are
            ' skipped below.
            sql = "SELECT [LedgerID],[Type] FROM [" & SourceDB & "].[dbo].[tblLedger] ORDER BY [LedgerID]"
            ds2 = oData1.ExcuteSelectQuery(sql, False)
            Application.DoEvents()
            pb2.Visible = True
            pb2.Value = 0
            pb2.Maximum = ds2.Tables(0).Rows.Count
            ' Unlike the stock ids, the starting AccountID is read from [tblAccounts] with no
            ' database prefix, so it comes from the database that oData1's connection opens.
            Dim accId As Integer = oData1.GetMaxID("[AccountID]", "[tblAccounts]")
            For Each drC2 As DataRow In ds2.Tables(0).Rows
                Try


                    If IsDBNull(drC2.Item("Type")) = False Then
                        ' Sums debit minus credit for rows where the ledger sits on the DrLID
                        ' side, up to EndDate, with one row per cost centre. For example, AmountD
                        ' 1000 and AmountC 300 give a Balance of 700.
                        sql = "SELECT [CostCenterId],SUM([AmountD])- SUM([AmountC]) AS Balance FROM [" & SourceDB & "].[dbo].[tblAccounts] WHERE [DrLID]=" & drC2.Item("LedgerID").ToString & " AND [TrDate]<='" & EndDate & "' GROUP BY [CostCenterId]"
                        Dim ds1 As DataSet = oData1.ExcuteSelectQuery(sql, False)
                        For Each drC1 As DataRow In ds1.Tables(0).Rows
                            If IsDBNull(drC1.Item("Balance")) = False Then
                                If Val(drC1.Item("Balance")) = 0 Then Continue For
                                ' Each balance becomes a pair of rows. The first debits the ledger
                                ' against ledger 1 with AmountD set to the balance. The second
                                ' credits the ledger, with DrLID 1 and AmountC set to the balance.
                                ' For ledger 12 and a balance of 700, the rows get ids accId and
                                ' accId+1, and both carry VchId 12. A negative balance gives
                                ' negative amounts on both rows.
                                Dim LID, SID As Integer
                                Dim LedgerId3 As Integer = drC2.Item("LedgerID")
                                LID = LedgerId3
                                SID = 1
                                Dim SetValue As Integer = 0
                                ' Set is written as 1 only on the debit row of LedgerID 3; every
                                ' other row, including that ledger's credit row, gets 0.
                                If LID = 3 Then SetValue = 1
                                sql = "INSERT INTO [" & DestDB & "].[dbo].[tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[AmountD],[VchId],[Set],[SalesManID],[Narration],[CostCenterId],[VchTypeId],[RefId]) " & _
                   "VALUES(" & accId & ",'','OpeningBalance','OpeningBalance','" & dtpFyStartDate.Value.Date & "'," & _
                   LID & ",'Dr'," & SID & ",'Opening Balance'," & Val(drC1.Item("Balance")) & "," & LedgerId3 & "," & SetValue & ",1,''," & Val(drC1.Item("CostCenterId")) & ",0,0)"
                                oConnect.ExecuteQuery(sql)
                                Application.DoEvents()
                                accId = accId + 1
                                sql = "INSERT INTO [" & DestDB & "].[dbo].[tblAccounts] ([AccountID],[VchNo],[TrType],[ParentVoucher],[TrDate],[DrLID],[DrCr],[CrLID],[Particulars],[AmountC],[VchId],[Set],[SalesManID],[Narration],[CostCenterId],[VchTypeId],[RefId]) " & _
                               "VALUES(" & accId & ",'','OpeningBalance','OpeningBalance','" & dtpFyStartDate.Value.Date & "'," & _
                               SID & ",'Cr'," & LID & ",'Opening Balance'," & Val(drC1.Item("Balance")) & "," & LedgerId3 & ",0,1,''," & Val(drC1.Item("CostCenterId")) & ",0,0)"
                                oConnect.ExecuteQuery(sql)
                                accId = accId + 1
                                Application.DoEvents()
                            End If
                        Next
                    End If
                    Application.DoEvents()
                    pb2.Value = pb2.Value + 1
                Catch ex As Exception
                    ' An error on one ledger shows its message and skips it; pb2 is not advanced
                    ' for that ledger.
                    MsgBox(ex.Message)
                End Try
            Next
            'tblMnf---------------------------------------------------------------------------------------------------------
            pb2.Visible = False
            pbar.Value = pbar.Value + 1
            ' The plain table copies from here on follow the same pattern of emptying and then
            ' inserting.
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblMnf]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblMnf] SELECT * FROM [" & SourceDB & "].[dbo].[tblMnf]"
            oConnect.ExecuteQuery(sql)
            'tblCostCenter-----------------------------------------------------------------------------------------
            pbar.Value = pbar.Value + 1
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblCostCenter]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblCostCenter] SELECT * FROM [" & SourceDB & "].[dbo].[tblCostCenter]"
            oConnect.ExecuteQuery(sql)
            'tblDoctor---------------------------------------------------------------------------------------------
            pbar.Value = pbar.Value + 1
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblDoctor]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblDoctor] SELECT * FROM [" & SourceDB & "].[dbo].[tblDoctor]"
            oConnect.ExecuteQuery(sql)
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblArea]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblArea] SELECT * FROM [" & SourceDB & "].[dbo].[tblArea]"
            oConnect.ExecuteQuery(sql)
            ' tblArea is copied inside the doctor step, so the separate tblArea step below only
            ' advances the bar.
            pbar.Value = pbar.Value + 1
            'tblArea-----------------------------------------------------------------------------------------------
            pbar.Value = pbar.Value + 1
            'tblVchType-----------------------------------------------------------------------------------------
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblVchType]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblVchType] SELECT * FROM [" & SourceDB & "].[dbo].[tblVchType]"
            oConnect.ExecuteQuery(sql)
            'tblUnit--------------------------------------------------------------------------------------------
            pbar.Value = pbar.Value + 1
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblUnit]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblUnit] SELECT * FROM [" & SourceDB & "].[dbo].[tblUnit]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1
            'tblCounter------------------------------------------------------------------------------------------
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblCounter]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblCounter] SELECT * FROM [" & SourceDB & "].[dbo].[tblCounter]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1
            'tblAgent--------------------------------------------------------------------------------------------
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblAgent]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblAgent] SELECT * FROM [" & SourceDB & "].[dbo].[tblAgent]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1
            'tblSettings-----------------------------------------------------------------------------------------
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblSettings]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblSettings] SELECT * FROM [" & SourceDB & "].[dbo].[tblSettings]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1
            'tblUserPermissions (Only Permissions  table is copied)
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblUserPermissions]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblUserPermissions] SELECT * FROM [" & SourceDB & "].[dbo].[tblUserPermissions]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1
            'tblCompanyMaster
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblCompanyMaster] SELECT * FROM [" & SourceDB & "].[dbo].[tblCompanyMaster]"
            ' tblCompanyMaster is not emptied first, so any template rows stay beside the copied
            ' ones.
            oConnect.ExecuteQuery(sql)

            ' The UPDATE has no WHERE, so every row gets the new code and the fiscal dates from
            ' the pickers. EOFCompanyCode records the current company's code, and EOFCompany is
            ' set to 'True'.
            sql = "UPDATE [" & DestDB & "].[dbo].[tblCompanyMaster] SET [CompanyCode] ='" & txtNewCompanyCode.Text.Replace("'", "''") & "',[FyStartDate]='" & dtpFyStartDate.Value & "',[FyEndDate]='" & dtpFyEndDate.Value & "',[EOFCompanyCode]='" & txtCompanyCode.Text.Replace("'", "''") & "',[EOFCompany]='True'"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1
            'tblEOY--------------------------------------------------------------------------------------------------
            'tblDives------------------------------------------------------------------------------------------------
            pbar.Value = pbar.Value + 1
            'tblOffer------------------------------------------------------------------------------------------------
            pbar.Value = pbar.Value + 1

            'tblItemOffer------------------------------------------------------------------------------------------------
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblItemOffer]"
            ' The offer, scheme, loyalty and print tables are copied the same way, and each
            ' table's delete runs before its insert.
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblItemOffer] SELECT * FROM [" & SourceDB & "].[dbo].[tblItemOffer]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1
            'tblItemOfferDetails-----------------------------------------------------------------------------------
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblItemOfferDetails]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblItemOfferDetails] SELECT * FROM [" & SourceDB & "].[dbo].[tblItemOfferDetails]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1
            'tblScheme-----------------------------------------------------------------------------------
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblScheme]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblScheme] SELECT * FROM [" & SourceDB & "].[dbo].[tblScheme]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1

            'tblSchemeDetails-----------------------------------------------------------------------------------

            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblSchemeItems]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblSchemeItems] SELECT * FROM [" & SourceDB & "].[dbo].[tblSchemeItems]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1
            'tblLoyaltyCard------------------------------------------------------------------------------------
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblLoyaltyCard]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblLoyaltyCard] SELECT * FROM [" & SourceDB & "].[dbo].[tblLoyaltyCard]"
            oConnect.ExecuteQuery(sql)
            pbar.Value = pbar.Value + 1
            'tblPoints-----------------------------------------------------------------------------------
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblPoints]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblPoints] SELECT * FROM [" & SourceDB & "].[dbo].[tblPoints]"
            oConnect.ExecuteQuery(sql)
            'tblPrintScheme------------------------------------------------------------------------------------
            sql = "DELETE FROM [" & DestDB & "].[dbo].[tblPrintScheme]"
            oConnect.ExecuteQuery(sql)
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblPrintScheme] SELECT * FROM [" & SourceDB & "].[dbo].[tblPrintScheme]"
            oConnect.ExecuteQuery(sql)
            Application.DoEvents()
            pbar.Value = pbar.Value + 1

            ' On success, only pbar is hidden here; the buttons are re-enabled after the Try and
            ' the function returns False.
            pbar.Visible = False
        Catch ex As Exception
            ' On any error, the UI is restored, the message is shown and True is returned, so
            ' Apply skips SplitData and registration; the database created earlier is left as it
            ' is.
            pbar.Visible = False
            pb2.Visible = False
            btnApply.Enabled = True
            btnClose.Enabled = True
            MsgBox(ex.Message)
            Return True
        End Try
        btnApply.Enabled = True
        btnClose.Enabled = True
    End Function
    ''' <summary>
    ''' Returns True when an exception is caught and otherwise False. It copies each voucher header
    ''' table in one INSERT ... SELECT filtered by date, then copies the detail rows with one INSERT
    ''' per header id. Stock history and accounts rows are copied directly by date. Source tables
    ''' are named without a database prefix, so they come from the database that oData's connection
    ''' opens.
    ''' </summary>
    Public Function SplitData(ByVal SourceDB As String, ByVal DestDB As String) As Boolean
        Try
            'tblSales & tblSalesDetails------------------------------------------------------------------
            DestDB = EscapeIdentifier(DestDB)
            Dim oData As New clsdbConnect("")
            ' This local shadows the global FyEndDate and holds the split date at midnight, so
            ' ">=" includes the whole split day. With a split date of 01-Apr-2024, MigrateData
            ' summed vouchers up to 31-Mar-2024 23:59:59 and this copies those from 01-Apr-2024
            ' 00:00, so each voucher falls on exactly one side.
            Dim FyEndDate As Date = dtpSplitDate.Value.Date
            btnApply.Enabled = False
            btnClose.Enabled = False
            Dim sql As String = ""
            ' Headers are copied with their ids unchanged, so the detail rows copied by id below
            ' still point at them.
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblSales] SELECT * FROM [tblSales] WHERE [InvDate]>='" & FyEndDate & "' ORDER BY [tblSales].[InvId]"
            oData.ExecuteQuery(sql)
            ' The header ids are read again with the same filter so each header's details can be
            ' copied.
            sql = "SELECT [InvId] FROM [tblSales] WHERE [InvDate]>='" & FyEndDate & "' ORDER BY [tblSales].[InvId]"
            Dim dt As DataTable = oData.GetDataTable(sql, False)
            For Each draC As DataRow In dt.Rows
                sql = "INSERT INTO [" & DestDB & "].[dbo].[tblSalesDetails] SELECT * FROM  [tblSalesDetails]  WHERE [tblSalesDetails].[InvId]=" & draC.Item("InvID").ToString
                oData.ExecuteQuery(sql)
            Next
            'tblPurchase & tblPurchaseDetails------------------------------------------------------------------
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblPurchase] SELECT * FROM [tblPurchase] WHERE [VchDate]>='" & FyEndDate & "' ORDER BY [tblPurchase].[VchId]"
            ' Purchases, stock journals, account vouchers and journals all follow the same
            ' header-then-details pattern.
            oData.ExecuteQuery(sql)
            sql = "SELECT [VchID] FROM [tblPurchase] WHERE [VchDate]>='" & FyEndDate & "' ORDER BY [tblPurchase].[VchId]"
            dt = oData.GetDataTable(sql, False)
            For Each draC As DataRow In dt.Rows
                sql = "INSERT INTO [" & DestDB & "].[dbo].[tblPurchaseDetails] SELECT * FROM [tblPurchaseDetails] WHERE  [tblPurchaseDetails].[VchID]=" & draC.Item("VchID").ToString
                oData.ExecuteQuery(sql)
            Next

            'StockJournal-----------------------------------------------------------------
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblStockJournal] SELECT *  FROM [tblStockJournal] WHERE [VchDate]>='" & FyEndDate & "' ORDER BY [tblStockJournal].[VchId]"
            oData.ExecuteQuery(sql)
            sql = "SELECT [VchID]  FROM [tblStockJournal] WHERE [VchDate]>='" & FyEndDate & "' ORDER BY [tblStockJournal].[VchId]"
            dt = oData.GetDataTable(sql, False)
            For Each draC As DataRow In dt.Rows
                sql = "INSERT INTO [" & DestDB & "].[dbo].[tblStockJournalDetails] SELECT *  FROM [tblStockJournalDetails] WHERE [tblStockJournalDetails].[VchId]=" & draC.Item("VchID").ToString
                oData.ExecuteQuery(sql)
            Next
            'tblStockHistory(Except Opening Entry)--------------------------------------------------------
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblStockHistory] SELECT *  FROM [tblStockHistory] WHERE [VchDate]>='" & FyEndDate & "' ORDER BY [StockHisId]"
            ' These stock rows keep their source StockHisId and sit beside the opening rows that
            ' MigrateData dated at the year's start.
            oData.ExecuteQuery(sql)
            'tblAccountsVoucher & tblAccountsVoucherDetails ----------------------------------------------
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblAccountsVoucher] SELECT *  FROM [tblAccountsVoucher] WHERE [VchDate]>='" & FyEndDate & "' ORDER BY [VchId]"
            oData.ExecuteQuery(sql)
            sql = "SELECT [VchID]  FROM [tblAccountsVoucher] WHERE [VchDate]>='" & FyEndDate & "' ORDER BY [VchId]"
            dt = oData.GetDataTable(sql, False)
            For Each draC As DataRow In dt.Rows
                sql = "INSERT INTO [" & DestDB & "].[dbo].[tblAccountsVoucherDetails] SELECT *  FROM [tblAccountsVoucherDetails] WHERE [tblAccountsVoucherDetails].[VchId]=" & draC.Item("VchID").ToString
                oData.ExecuteQuery(sql)
            Next
            'tblJournal & tblJournalDetails -------------------------------------------------------------
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblJournal] SELECT *  FROM [tblJournal] WHERE [VchDate]>='" & FyEndDate & "' ORDER BY [VchId]"
            oData.ExecuteQuery(sql)
            sql = "SELECT [VchID]  FROM [tblJournal] WHERE [VchDate]>='" & FyEndDate & "' ORDER BY [VchId]"
            dt = oData.GetDataTable(sql, False)
            For Each draC As DataRow In dt.Rows
                sql = "INSERT INTO [" & DestDB & "].[dbo].[tblJournalDetails] SELECT *  FROM [tblJournalDetails] WHERE [tblJournalDetails].[VchId]=" & draC.Item("VchID").ToString
                oData.ExecuteQuery(sql)
            Next
            'tblAccounts(Except Opening Entry) ------------------------------------------------------
            sql = "INSERT INTO [" & DestDB & "].[dbo].[tblAccounts] SELECT *  FROM [tblAccounts] WHERE [TrDate]>='" & FyEndDate & "' ORDER BY [AccountID]"
            ' Accounts rows keep their source AccountID; like the stock rows, they carry only
            ' vouchers on or after the split date.
            oData.ExecuteQuery(sql)
        Catch ex As Exception
            ' On error, the buttons are restored and True is returned, so Apply does not register
            ' the company.
            btnApply.Enabled = True
            btnClose.Enabled = True
            MsgBox(ex.Message)
            Return True
        End Try
        btnApply.Enabled = True
        btnClose.Enabled = True
    End Function

    ''' <summary>
    ''' Fills the current company's details and proposes the next fiscal year. The new year defaults
    ''' to 1 April of this calendar year through 31 March of the next, and the split date defaults
    ''' to that same 1 April.
    ''' </summary>
    Private Sub frmEOY_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        txtCompanyCode.Text = GCompanyCode
        txtCompanyName.Text = GCompanyName
        txtFySDate.Text = FyStartDate.ToString("dd-MMM-yyyy")
        txtFyEDate.Text = FyEndDate.ToString("dd-MMM-yyyy")
        ' ParseExact with the invariant culture reads "Apr" and "Mar" the same way on every system
        ' locale.
        dtpFyStartDate.Value = Date.ParseExact("01-Apr-" & Now.Year, "dd-MMM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
        dtpFyEndDate.Value = Date.ParseExact("31-Mar-" & Now.Year + 1, "dd-MMM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
        ' Only the part of the current code before the first "_" is kept. "ABC_2023_2024" in 2024
        ' gives "ABC_2024_2025", and a code with no "_" such as "ABC" gives the same result.
        Dim c As String() = GCompanyCode.Split("_")
        txtNewCompanyCode.Text = c(0) & "_" & dtpFyStartDate.Value.Year.ToString & "_" & dtpFyEndDate.Value.Year.ToString & ""
        dtpSplitDate.Value = Date.ParseExact("01-Apr-" & Now.Year, "dd-MMM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
        ' The negative-batch option is shown only when stock is kept per batch, matching the
        ' branch in MigrateData that reads it.
        chkAvoidNegativeBatch.Visible = BarCode

    End Sub
    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub bw_ProgressChanged(sender As System.Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bw.ProgressChanged

    End Sub

    Private Sub bw_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw.RunWorkerCompleted

    End Sub

    Private Sub bw_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bw.DoWork

    End Sub

    Private Sub chkSplitData_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSplitData.CheckedChanged
        ' The split date can be edited only while splitting is ticked.
        dtpSplitDate.Enabled = chkSplitData.Checked
    End Sub

    ''' <summary>
    ''' Doubles each "]" so a name placed inside [ ] stays one identifier; for example, "A]B"
    ''' becomes "A]]B".
    ''' </summary>
    Private Function EscapeIdentifier(ByVal name As String) As String
        Return name.Replace("]", "]]")
    End Function
End Class
