' Lets the user view and edit the application's settings: general defaults, RFID reader, SQL
' Server connection, and the export share and its subfolders. Opening the form copies the global
' values into the controls, and Save copies them back into the globals and g_AppSettings before
' persisting with SaveSettings. Test buttons use the values typed in the controls rather than the
' saved globals. The connection test is the only action here that changes a global before Save,
' which is why Cancel puts the opening connection string back.
Imports OpenNETCF.Net
Imports System.Data.SqlClient

Public Class frmSettings

    ''' <summary>
    ''' Fills the general tab. The prefix and current reference are read from g_AppSettings, while
    ''' the other fields come from the matching globals.
    ''' </summary>
    Private Sub LoadGeneralSettings()
        Me.cboDevice.Text = g_strDevice
        Me.txtDefaultEntity.Text = g_strDefaultEntity
        Me.txtDefaultSiteID.Text = g_strDefaultSiteID
        Me.txtPrefixNBRRef.Text = g_AppSettings.PrefixNBRRef
        Me.txtCurrentNBRRef.Text = g_AppSettings.CurrentNBRRef
    End Sub

    ''' <summary>
    ''' Each value goes into both a global and g_AppSettings. The current reference is stored only
    ''' in g_AppSettings. This method has no Try of its own, so any exception is handled by
    ''' btnSave_Click.
    ''' </summary>
    Private Sub SaveGeneralSettings()
        g_strDevice = Me.cboDevice.Text
        g_strDefaultEntity = Me.txtDefaultEntity.Text.Trim
        g_strDefaultSiteID = Me.txtDefaultSiteID.Text.Trim
        g_strPrefixNBRRef = Me.txtPrefixNBRRef.Text.Trim
        g_AppSettings.Device = g_strDevice
        g_AppSettings.DefaultEntity = g_strDefaultEntity
        g_AppSettings.DefaultSiteID = g_strDefaultSiteID
        g_AppSettings.PrefixNBRRef = g_strPrefixNBRRef
        g_AppSettings.CurrentNBRRef = Me.txtCurrentNBRRef.Text.Trim
    End Sub

    Private Sub LoadRFIDSettings()
        Me.txtRFIDIPAddress.Text = g_strRFIDIPAddress
        Me.txtRFIDPort.Text = g_strRFIDPort
        Me.txtRFIDIgnoreTag.Text = g_strRFIDIgnoreTag
        Me.chkRFIDEnableAssignTag.Checked = g_blnRFIDEnableAssignTag
        ' Adds entries 500, 510, … 3000 (i from 50 to 300 times 10). These are appended to
        ' whatever the combo already holds.
        For i As Integer = 50 To 300
            cboRFIDTransmitPower.Items.Add(i * 10)
        Next
        ' Turns the stored index into a displayed value. For example, index 0 shows 500 and index
        ' 70 shows 1200, the reverse of the formula in SaveRFIDSettings.
        cboRFIDTransmitPower.Text = CStr(g_AppSettings.RFIDTransmitPowerIndex * 10 + 500)
    End Sub

    Private Sub SaveRFIDSettings()
        g_strRFIDIPAddress = txtRFIDIPAddress.Text.Trim
        g_strRFIDPort = txtRFIDPort.Text.Trim
        g_strRFIDIgnoreTag = txtRFIDIgnoreTag.Text
        g_blnRFIDEnableAssignTag = chkRFIDEnableAssignTag.Checked
        ' Reverses the display formula: 1200 gives (1200 - 500) / 10 = 70. Integer.Parse throws on
        ' empty or non-numeric text, and btnSave_Click catches it before SaveSettings runs.
        g_intRFIDTransmitPowerIndex = (Integer.Parse(cboRFIDTransmitPower.Text) - 500) / 10
        g_AppSettings.RFIDIPAddress = g_strRFIDIPAddress
        g_AppSettings.RFIDPort = g_strRFIDPort
        g_AppSettings.RFIDIgnoreTag = g_strRFIDIgnoreTag
        g_AppSettings.RFIDEnableAssignTag = g_blnRFIDEnableAssignTag
        g_AppSettings.RFIDTransmitPowerIndex = g_intRFIDTransmitPowerIndex
    End Sub


    ''' <summary>
    ''' Splits the current connection string into its parts for the five database fields. Any
    ''' parsing error is shown here and does not stop the rest of the form from loading.
    ''' </summary>
    Private Sub LoadSQLServerSettings()
        Try
            Dim sqlServerDetails As clsSQLServerDetails = clsMethods.GetSQLServerDetails(g_strSQLConnectionString)
            Me.txtDBServerIP.Text = sqlServerDetails.SQLServerName
            Me.txtDBName.Text = sqlServerDetails.SQLDatabaseName
            Me.txtDBPort.Text = sqlServerDetails.SQLPort
            Me.txtDBUsername.Text = sqlServerDetails.SQLUsername
            Me.txtDBPassword.Text = sqlServerDetails.SQLPassword
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new connection string from the trimmed fields and stores it in both the global and
    ''' g_AppSettings. Errors are reported here and not passed on, so btnSave_Click continues to the
    ''' next section.
    ''' </summary>
    Private Sub SaveSQLServerSettings()
        Try
            Dim sqlServerDetails As New clsSQLServerDetails
            sqlServerDetails.SQLServerName = Me.txtDBServerIP.Text.Trim
            sqlServerDetails.SQLDatabaseName = Me.txtDBName.Text.Trim
            sqlServerDetails.SQLPort = Me.txtDBPort.Text.Trim
            sqlServerDetails.SQLUsername = Me.txtDBUsername.Text.Trim
            sqlServerDetails.SQLPassword = Me.txtDBPassword.Text.Trim
            g_strSQLConnectionString = clsMethods.BuildSQLConnectionString(sqlServerDetails)
            g_AppSettings.SQLConnectionString = g_strSQLConnectionString
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try
    End Sub


    ''' <summary>
    ''' The password is shown back in its text box just as it is held in the global.
    ''' </summary>
    Private Sub LoadExportFolderSettings()
        Try
            Me.txtExportUNCPath.Text = g_strExportFolderUNCPath
            Me.txtExportDomain.Text = g_strExportFolderDomain
            Me.txtExportUsername.Text = g_strExportFolderUsername
            Me.txtExportPassword.Text = g_strExportFolderPassword
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try
    End Sub

    Private Sub SaveExportFolderSettings()
        Try
            g_strExportFolderUNCPath = Me.txtExportUNCPath.Text.Trim
            g_strExportFolderDomain = Me.txtExportDomain.Text.Trim
            g_strExportFolderUsername = Me.txtExportUsername.Text.Trim
            g_strExportFolderPassword = Me.txtExportPassword.Text.Trim
            g_AppSettings.ExportFolderUNCPath = g_strExportFolderUNCPath
            g_AppSettings.ExportFolderDomain = g_strExportFolderDomain
            g_AppSettings.ExportFolderUsername = g_strExportFolderUsername
            g_AppSettings.ExportFolderPassword = g_strExportFolderPassword
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Trim is called on the globals themselves, so a global that is Nothing throws here. The
    ''' message is shown and loading carries on.
    ''' </summary>
    Private Sub LoadExportFolderContSettings()
        Try
            Me.txtExportFolderLoadRic.Text = g_strExportFolderRIC.Trim
            Me.txtExportFolderReceipt.Text = g_strExportFolderReceipt.Trim
            Me.txtExportFolderStocktake.Text = g_strExportFolderStocktake.Trim
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try
    End Sub

    Private Sub SaveExportFolderContSettings()
        Try
            g_strExportFolderRIC = Me.txtExportFolderLoadRic.Text.Trim
            g_strExportFolderReceipt = Me.txtExportFolderReceipt.Text.Trim
            g_strExportFolderStocktake = Me.txtExportFolderStocktake.Text.Trim
            g_AppSettings.ExportFolderRIC = g_strExportFolderRIC
            g_AppSettings.ExportFolderReceipt = g_strExportFolderReceipt
            g_AppSettings.ExportFolderStocktake = g_strExportFolderStocktake
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' The live connection string as the form opened, for Cancel to put back after a test.
    ''' </summary>
    Private m_strSQLConnectionString As String

    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Saved before any test can replace the live value, so btnCancel_Click can restore it.
        m_strSQLConnectionString = g_strSQLConnectionString
        Try
            ' The load steps run in order. LoadGeneralSettings and LoadRFIDSettings have no
            ' handler of their own, so an exception in either skips all the later sections.
            LoadGeneralSettings()
            LoadRFIDSettings()
            LoadSQLServerSettings()
            LoadExportFolderSettings()
            LoadExportFolderContSettings()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Only the connection string needs restoring, because the other globals change only in the
        ' Save methods.
        g_strSQLConnectionString = m_strSQLConnectionString
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Each Save method updates the globals as soon as it runs. If the general or RFID step
            ' throws, the earlier globals have already changed, SaveSettings is skipped and the
            ' form stays open. The SQL and export steps catch their own errors, so the sequence
            ' continues past them.
            SaveGeneralSettings()
            SaveRFIDSettings()
            SaveSQLServerSettings()
            SaveExportFolderSettings()
            SaveExportFolderContSettings()
            g_AppSettings.SaveSettings()
            MessageBox.Show("Saved successfully!")
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Opens a prompt pre-filled with the current text. The field is replaced only when the dialog
    ''' returns OK, and Using disposes the dialog afterwards. The four buttons below follow the same
    ''' pattern for their fields.
    ''' </summary>
    Private Sub btnInputDBServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputDBServer.Click
        With Me.txtDBServerIP
            Using iFrm As New frmInputValue("Please enter SQL Server IP:", .Text)
                If iFrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    .Text = iFrm.InputValue
                End If
            End Using
        End With
    End Sub

    Private Sub btnInputDBPort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputDBPort.Click
        With Me.txtDBPort
            Using iFrm As New frmInputValue("Please enter SQL Server Port:", .Text)
                If iFrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    .Text = iFrm.InputValue
                End If
            End Using
        End With
    End Sub

    Private Sub btnInputDBName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputDBName.Click
        With Me.txtDBName
            Using iFrm As New frmInputValue("Please enter SQL Database Name:", .Text)
                If iFrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    .Text = iFrm.InputValue
                End If
            End Using
        End With
    End Sub

    Private Sub btnInputDBUsername_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputDBUsername.Click
        With Me.txtDBUsername
            Using iFrm As New frmInputValue("Please enter SQL Username:", .Text)
                If iFrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    .Text = iFrm.InputValue
                End If
            End Using
        End With
    End Sub

    Private Sub btnInputDBPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputDBPassword.Click
        With Me.txtDBPassword
            Using iFrm As New frmInputValue("Please enter SQL Password:", .Text)
                If iFrm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    .Text = iFrm.InputValue
                End If
            End Using
        End With
    End Sub

    Private Sub btnDBTestConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDBTestConnection.Click
        Dim conDB As SqlConnection = Nothing
        Try
            ' DoEvents lets the status label paint before Open blocks the UI thread.
            Me.lblStatus.Visible = True
            Application.DoEvents()
            Dim sqlServerDetails As New clsSQLServerDetails
            ' These values are taken untrimmed, unlike in SaveSQLServerSettings, so spaces in the
            ' fields reach the test string.
            sqlServerDetails.SQLServerName = Me.txtDBServerIP.Text
            sqlServerDetails.SQLDatabaseName = Me.txtDBName.Text
            sqlServerDetails.SQLPort = Me.txtDBPort.Text
            sqlServerDetails.SQLUsername = Me.txtDBUsername.Text
            sqlServerDetails.SQLPassword = Me.txtDBPassword.Text
            ' Replaces the live connection string before Save, so the SQL Query tab uses it from
            ' then on; Cancel restores the one the form opened with.
            g_strSQLConnectionString = clsMethods.BuildSQLConnectionString(sqlServerDetails)
            conDB = New SqlConnection(g_strSQLConnectionString)
            conDB.Open()
            MessageBox.Show("Connection Successful!", "Information")
        Catch ex As Exception
            ' The exception text is not shown, so every failure, whether a bad string or an
            ' unreachable server, gets the same message.
            MessageBox.Show("Connection Failure!", "Information")
        Finally
            Me.lblStatus.Visible = False
            Application.DoEvents()
            ' conDB is still Nothing if building the string or creating the connection failed. The
            ' inner Try absorbs the exception that Close then raises.
            Try
                conDB.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query text against whatever connection string is live now, which may be an unsaved
    ''' one from the connection test. A statement that returns no rows fills an empty table and
    ''' shows a count of 0.
    ''' </summary>
    Private Sub btnExecSQLQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExecSQLQuery.Click
        Try
            ' The inner Try reports SQL and other errors, and the outer Finally hides the status
            ' label in every case.
            Try
                Me.lblSQLQueryStatus.Visible = True
                Application.DoEvents()
                Dim strSQL As String = Me.txtSQLQuery.Text.Trim
                Using conDB As New SqlConnection(g_strSQLConnectionString)
                    conDB.Open()
                    Dim dt As DataTable
                    Using cmd As New SqlCommand(strSQL, conDB)
                        Using da As New SqlDataAdapter(cmd)
                            dt = New DataTable("tbMain")
                            da.Fill(dt)
                        End Using
                    End Using
                    ' The grid binds to the newly filled table, which replaces any earlier result.
                    Me.gvSQLQueryTest.DataSource = dt
                    Me.lblSQLQueryTotalRecord.Text = dt.Rows.Count.ToString
                    conDB.Close()
                End Using
            Catch sqlEx As SqlException
                MessageBox.Show(sqlEx.Message, "Error")
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error")
            End Try
        Finally
            Me.lblSQLQueryStatus.Visible = False
            Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' Tests the share using the values in the text boxes, not the saved globals.
    ''' </summary>
    Private Sub btnExportTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportTest.Click
        Dim dosLocalName As String = g_strLocalDriveMapName
        Dim strUNCPath As String = txtExportUNCPath.Text.Trim
        Dim strDomain As String = txtExportDomain.Text.Trim
        Dim strUsername As String = txtExportUsername.Text.Trim
        Dim strPassword As String = txtExportPassword.Text.Trim
        Try
            Me.lblExportStatus.Visible = True
            Application.DoEvents()
            Try
                ' Removes any existing mapping of the local name so MapDrive can reuse it. An
                ' error, for example when nothing is mapped yet, is ignored.
                Network.Disconnect(dosLocalName, True)
            Catch ex As Exception

            End Try
            Network.MapDrive(IntPtr.Zero, strUNCPath, dosLocalName, strDomain & "\" & strUsername, strPassword)
            MessageBox.Show("Test Successfully!")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        Finally
            Me.lblExportStatus.Visible = False
            Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' Maps the share as btnExportTest_Click does, then writes Test.txt into each of the three
    ''' export subfolders.
    ''' </summary>
    Private Sub btnExportContTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportContTest.Click
        Dim strUNCPath As String = txtExportUNCPath.Text.Trim
        Dim strDomain As String = txtExportDomain.Text.Trim
        Dim strUsername As String = txtExportUsername.Text.Trim
        Dim strPassword As String = txtExportPassword.Text.Trim
        Dim strExportFolderRIC As String = txtExportFolderLoadRic.Text.Trim
        Dim strExportFolderReceipt As String = txtExportFolderReceipt.Text.Trim
        Dim strExportFolderStocktake As String = txtExportFolderStocktake.Text.Trim
        Try
            Me.lblExportContStatus.Visible = True
            Application.DoEvents()
            Try
                Network.Disconnect(g_strLocalDriveMapName, True)
            Catch ex As Exception

            End Try
            Network.MapDrive(IntPtr.Zero, strUNCPath, g_strLocalDriveMapName, strDomain & "\" & strUsername, strPassword)
            ' The path is the root, then the folder, then "\Test.txt", with no separator added
            ' between root and folder. For example, root "X:\" with folder "RIC" gives
            ' X:\RIC\Test.txt. StreamWriter overwrites any existing file.
            Using sw As New System.IO.StreamWriter(g_strExportFolderRootPath & strExportFolderRIC & "\Test.txt")
                sw.WriteLine("LoadRIC")
                sw.Close()
            End Using
            ' Writes run in order, so the first folder that fails stops the test and the later
            ' folders are not tried.
            Using sw As New System.IO.StreamWriter(g_strExportFolderRootPath & strExportFolderReceipt & "\Test.txt")
                sw.WriteLine("Receipt")
                sw.Close()
            End Using
            Using sw As New System.IO.StreamWriter(g_strExportFolderRootPath & strExportFolderStocktake & "\Test.txt")
                sw.WriteLine("Stocktake")
                sw.Close()
            End Using
            MessageBox.Show("Test Successfully!")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        Finally
            Me.lblExportContStatus.Visible = False
            Application.DoEvents()
        End Try
    End Sub

End Class
