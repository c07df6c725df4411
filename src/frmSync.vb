' Loads comma-separated master-list files from a device folder into matching local SQL Server
' Compact tables once the form opens. The load handler starts a timer whose first tick turns
' itself off and then hands each .csv file to SyncData in turn. SyncData maps the file name to a
' last-synced column in the shared g_tbConfig table and skips files whose write time matches that
' stored time. Otherwise it replaces the table's rows inside one transaction and then records the
' file's time. The form closes with an OK result whether or not syncing failed.
Imports System.Data.SqlServerCe
Imports System.IO

Public Class frmSync

    Private Sub SyncData(ByVal strFilePath As String)
        Cursor.Current = Cursors.Default
        Dim fileInfo As New FileInfo(strFilePath)
        Dim intDiff As Integer
        Dim MySQLCETransaction As SqlCeTransaction

        ' Strips the extension to get the table name, so tbItem.csv targets tbItem; Replace
        ' removes every occurrence of the extension text, not only the trailing one.
        Dim filetablename As String = fileInfo.Name.Replace(fileInfo.Extension, "")

        Dim fieldName As String = ""

        ' Stays Date.Now when g_tbConfig has no rows, so the comparison below then measures the
        ' file against the current time.
        Dim lastWriteTime As DateTime = Date.Now
        Select Case filetablename
            Case "tbAccount"
                fieldName = "AccountLastSynced"
            Case "tbCostCentre"
                fieldName = "CostCentreLastSynced"
            Case "tbFund"
                fieldName = "FundLastSynced"
            Case "tbItem"
                fieldName = "ItemLastSynced"
            Case "tbProject"
                fieldName = "ProjectLastSynced"
            Case "tbReasonCode"
                fieldName = "ReasonCodeLastSynced"
            Case "tbReceiptShipTo"
                fieldName = "ReceiptShipToLastSynced"
            Case "tbRequestor"
                fieldName = "RequestorLastSynced"
            Case "tbUnitOfMeasure"
                fieldName = "UOMLastSynced"
            Case "tbValidAccountLink"
                fieldName = "ValidAccLinkLastSynced"
            Case "tbAsset"
                fieldName = "AssetLastSynced"
            Case "tbAssetStatus"
                fieldName = "AssetStatusLastSynced"
            Case "tbAssetWorkArea"
                fieldName = "AssetWorkAreaLastSynced"
            Case "tbAssetCriticalFactor"
                fieldName = "AssetCriticalFactorLastSynced"
            Case "tbAssetCostCenter"
                fieldName = "AssetCostCenterLastSynced"
            Case "tbAssetCode"
                fieldName = "AssetCodeLastSynced"
            Case "tbAssetLocation"
                fieldName = "AssetLocationLastSynced"
            Case "tbAssetGroupCode"
                fieldName = "AssetGroupCodeLastSynced"
            Case "tbAssetManufacturer"
                fieldName = "AssetManufacturerLastSynced"
            Case "tbAssetModel"
                fieldName = "AssetModelLastSynced"
            Case "tbAssetWorkGroup"
                fieldName = "AssetWorkGroupLastSynced"
            Case Else
                ' No local table has this name, so the file is passed over.
                Exit Sub
        End Select

        If g_tbConfig.Rows.Count > 0 Then
            If g_tbConfig.Rows(0)(fieldName) IsNot DBNull.Value Then
                lastWriteTime = CDate(g_tbConfig.Rows(0)(fieldName))
            Else
                ' A table never synced before gets a stored time five years back, so nearly any
                ' file differs from it and is loaded.
                lastWriteTime = Date.Now.AddYears(-5)
            End If
        End If
        ' The file time is taken in UTC because the same UTC value is what gets stored after a
        ' successful load.
        Dim timeDiff = fileInfo.LastWriteTime.ToUniversalTime() - lastWriteTime
        intDiff = Math.Abs(timeDiff.TotalSeconds)

        ' A gap of one second or less counts as already synced; for example, a stored time equal
        ' to the file's UTC time gives 0 and the file is skipped.
        If intDiff <= 1 Then Exit Sub
        ProgressBar1.Value = 0
        lblPercentage.Text = "0%"
        lblTitle.Text = "Syncing " & filetablename & ". " & "Please wait..."
        Application.DoEvents()


        Try
            ' Create an instance of StreamReader to read from a file.
            Using sr As StreamReader = New StreamReader(strFilePath)
                ' Read the lines from the file until the end 
                ' of the file is reached.
                Dim strBuild As New Text.StringBuilder
                Dim intCount As Integer = 0
                Dim strContent As String = ""
                Dim strLines() As String
                Cursor.Current = Cursors.WaitCursor
                Do Until sr.EndOfStream
                    strBuild.Append(sr.ReadLine() & vbCrLf)
                Loop
                Cursor.Current = Cursors.Default
                sr.Dispose()
                sr.Close()
                strContent = strBuild.ToString
                ' Each line was given vbCrLf, so splitting on vbCr leaves a leading line feed on
                ' every piece after the first and an empty last piece; for example, lines a and b
                ' become a, LF+b and LF, and the Trim calls below discard those line feeds and the
                ' empty piece.
                strLines = strContent.Split(vbCr)

                intCount = strLines.Length
                If intCount > 0 Then
                    Try
                        Using MySQLCEConnection As New SqlCeConnection(g_strConnectionString)

                            MySQLCEConnection.Open()
                            Dim MySQLCECommand = MySQLCEConnection.CreateCommand

                            MySQLCETransaction = MySQLCEConnection.BeginTransaction(IsolationLevel.Serializable)

                            MySQLCECommand.Connection = MySQLCEConnection
                            MySQLCECommand.Transaction = MySQLCETransaction
                            ' The old rows go in the same transaction, so a file that fails to load
                            ' leaves them as they were.
                            If filetablename <> "tbValidAccountLink" Then 'Account link record does not haff a key field, so only insert no delete
                                MySQLCECommand.CommandText = "DELETE FROM " & filetablename
                                MySQLCECommand.ExecuteNonQuery()
                            End If
                            ' TableDirect with an updatable result set inserts straight into the
                            ' table named by the file, without building an INSERT statement.
                            MySQLCECommand.CommandType = CommandType.TableDirect
                            MySQLCECommand.CommandText = filetablename

                            Using MySQLCEResultSet As SqlCeResultSet = MySQLCECommand.ExecuteResultSet(ResultSetOptions.Updatable)
                                For intRow As Integer = 0 To intCount - 1
                                    Dim strLine As String = strLines(intRow)

                                    'If the line is not a empty line, insert it into mobile
                                    If strLine.Trim.Length > 0 Then
                                        Dim strFields() As String
                                        ' Fields are split on quote-comma-quote, so each value
                                        ' must be wrapped in double quotes; commas inside a quoted
                                        ' value survive, and the remaining outer quotes are
                                        ' stripped below.
                                        strFields = System.Text.RegularExpressions.Regex.Split(strLine, Chr(34) & "," & Chr(34))
                                        Dim updRec As SqlCeUpdatableRecord = MySQLCEResultSet.CreateRecord

                                        For i As Integer = 0 To strFields.Length - 1
                                            ' Values are set by position, so the file's column
                                            ' order must match the table's column order.
                                            updRec.SetValue(i, strFields(i).Replace(Chr(34), "").Trim)
                                        Next
                                        MySQLCEResultSet.Insert(updRec)

                                        ' intCount includes the trailing empty piece, so this loop
                                        ' never shows 100%; with 4 pieces, row 2 shows 2 * 25 =
                                        ' 50%.
                                        ProgressBar1.Value = Convert.ToInt32(intRow * (100 / intCount))
                                        lblPercentage.Text = ProgressBar1.Value.ToString & "%"
                                        Application.DoEvents()
                                    End If
                                Next
                            End Using
                            Try
                                MySQLCETransaction.Commit()
                                ' The last-synced time is written only after the commit succeeds,
                                ' through a parameter named after the config column, so a file
                                ' whose load failed is tried again on the next run.
                                UpdateLastSyncTimeStampToMobile(New SqlCeParameter("@" & fieldName, fileInfo.LastWriteTime.ToUniversalTime))
                            Catch ex As Exception
                                Try
                                    ' Rollback errors are ignored so that the commit error is the
                                    ' one shown.
                                    MySQLCETransaction.Rollback()
                                Catch ex1 As Exception

                                End Try
                                MessageBox.Show(ex.Message)
                            End Try
                            MySQLCEConnection.Close()
                        End Using

                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try

                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub frmSync_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        tmrSync.Enabled = True
    End Sub

    Private Sub tmrSync_Tick(sender As System.Object, e As System.EventArgs) Handles tmrSync.Tick
        Try
            ' Turning the timer off first makes the sync run once each time the form is opened.
            tmrSync.Enabled = False
            If Directory.Exists(g_strDeviceMasterListDir) Then
                Dim listFiles() As String
                ' Only .csv files are read, and SyncData passes over any whose name is not in its
                ' list.
                listFiles = Directory.GetFiles(g_strDeviceMasterListDir, "*.csv")
                Dim intCount = listFiles.Length
                If intCount > 0 Then
                    For idx As Integer = 0 To intCount - 1
                        Dim strFilePath As String = listFiles(idx)
                        SyncData(strFilePath)

                    Next

                End If
            End If
            lblTitle.Text = "Sync Completed!"
            ProgressBar1.Value = 100
            lblPercentage.Text = "100%"
            Application.DoEvents()
            ' Leaves the completed message on screen for two seconds before the form closes.
            System.Threading.Thread.Sleep(2000)
            Application.DoEvents()
            Try
                ' Removing this directory clears the sign that a sync is pending; Directory.Delete
                ' without recursion fails on a folder that still holds files, and that error is
                ' ignored.
                Directory.Delete(g_strDeviceIndicateSyncDir)
            Catch ex As Exception
            End Try
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ' The result is OK on this path too, so the caller sees the same result after an error
            ' as after a completed sync.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End Try

    End Sub
End Class
