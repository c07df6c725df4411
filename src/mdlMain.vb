''' <summary>
''' Starts the application and watches for a device sync request. main reads the assembly details
''' and settings into globals, shows a splash screen, creates the local data folders, then loops
''' between login and menu forms until the user leaves. A five-second timer checks whether the
''' sync-indicator folder exists; if it does, it loads the config table and opens the sync form. The
''' global paths must be loaded before the folders are created or checked.
''' </summary>
Module mdlMain

    Public WithEvents g_tmrSyncDetect As Timer

    Private Sub GetAssemblyVersion()

        Dim assy As [Reflection].Assembly

        assy = [Reflection].Assembly.GetExecutingAssembly()

        Dim strFullName As String = assy.FullName

        Dim parts() As String = strFullName.Split(","c)

        g_strAssemblyVersion = parts(0)
        g_strAssemblyVersion = parts(1)
        g_strAssemblyVersion = g_strAssemblyVersion.Replace("=", " ")

        Dim attributes() As System.Reflection.AssemblyCopyrightAttribute

        attributes = CType(System.Reflection.Assembly.GetExecutingAssembly().GetCustomAttributes(GetType(System.Reflection.AssemblyCopyrightAttribute), False), System.Reflection.AssemblyCopyrightAttribute())
        If attributes.Length > 0 Then
            Dim attribute As System.Reflection.AssemblyCopyrightAttribute = attributes(0)
            g_strAssemblyCopyright = attribute.Copyright
        End If

    End Sub

    Private Sub LoadConfiguration()
        g_strDatabaseDirectory = g_AppSettings.DatabaseDirectory
        g_strDatabaseFile = g_AppSettings.DatabaseFile
        g_strConnectionString = g_AppSettings.ConnectionString

        g_strDeviceMasterListDir = g_AppSettings.MasterListDir
        g_strDeviceIndicateSyncDir = g_AppSettings.IndicateSyncDir
        ' Only these five device folders get the "_Test" suffix. The master-list and
        ' sync-indicator folders use the configured path unchanged.
        g_strDeviceLoadRicDir = g_AppSettings.LoadRicDir & "_Test"
        g_strDeviceAssetDir = g_AppSettings.AssetDir & "_Test"
        g_strDeviceLoadReceiptDir = g_AppSettings.LoadReceiptDir & "_Test"
        g_strDeviceStocktakeDir = g_AppSettings.StocktakeDir & "_Test"
        g_strDeviceRFIDTagDir = g_AppSettings.RFIDTagDir & "_Test"
        g_strDevice = g_AppSettings.Device

        g_strDefaultEntity = g_AppSettings.DefaultEntity
        g_strDefaultSiteID = g_AppSettings.DefaultSiteID
        g_strPrefixNBRRef = g_AppSettings.PrefixNBRRef

        g_strRFIDIPAddress = g_AppSettings.RFIDIPAddress
        g_strRFIDPort = g_AppSettings.RFIDPort
        g_strRFIDIgnoreTag = g_AppSettings.RFIDIgnoreTag

        g_blnRFIDEnableAssignTag = g_AppSettings.RFIDEnableAssignTag
        g_intRFIDTransmitPowerIndex = g_AppSettings.RFIDTransmitPowerIndex

        g_strSQLConnectionString = g_AppSettings.SQLConnectionString

        g_strExportFolderUNCPath = g_AppSettings.ExportFolderUNCPath
        g_strExportFolderDomain = g_AppSettings.ExportFolderDomain
        g_strExportFolderUsername = g_AppSettings.ExportFolderUsername
        g_strExportFolderPassword = g_AppSettings.ExportFolderPassword
        g_strExportFolderRIC = g_AppSettings.ExportFolderRIC
        g_strExportFolderReceipt = g_AppSettings.ExportFolderReceipt
        g_strExportFolderStocktake = g_AppSettings.ExportFolderStocktake

    End Sub

    ''' <summary>
    ''' Must run after LoadConfiguration, because it reads the paths that method sets.
    ''' </summary>
    Private Sub CreateEssentialDirs()
        If Not IO.Directory.Exists(g_strDeviceMasterListDir) Then
            IO.Directory.CreateDirectory(g_strDeviceMasterListDir)
        End If
        If Not IO.Directory.Exists(g_strDeviceLoadRicDir) Then
            IO.Directory.CreateDirectory(g_strDeviceLoadRicDir)
        End If
        If Not IO.Directory.Exists(g_strDeviceLoadReceiptDir) Then
            IO.Directory.CreateDirectory(g_strDeviceLoadReceiptDir)
        End If
        If Not IO.Directory.Exists(g_strDeviceStocktakeDir) Then
            IO.Directory.CreateDirectory(g_strDeviceStocktakeDir)
        End If
        If Not IO.Directory.Exists(g_strDeviceAssetDir) Then
            IO.Directory.CreateDirectory(g_strDeviceAssetDir)
        End If
        ' The sync-indicator folder is deliberately not created here. Its existence is what makes
        ' the timer open the sync form, so creating it would trigger a sync on every tick.
        If Not IO.Directory.Exists(g_strDeviceRFIDTagDir) Then
            IO.Directory.CreateDirectory(g_strDeviceRFIDTagDir)
        End If

    End Sub

    Public Sub main()
        Try
            GetAssemblyVersion()
            LoadConfiguration()

            Using s As New frmSplash
                s.ShowDialog()
            End Using

            CreateEssentialDirs()

            ' A Windows Forms timer starts disabled, so it does not tick until something sets
            ' Enabled.
            g_tmrSyncDetect = New Timer()
            g_tmrSyncDetect.Interval = 5000

            Dim DiaRes As DialogResult

            ' A menu closed with Cancel returns to a new login. Any other menu result, or a login
            ' that is not OK, ends the loop and exits.
            Do While (True)
                Using f As New frmLogin
                    DiaRes = f.ShowDialog()

                    If DiaRes = Windows.Forms.DialogResult.OK Then
                        Using fm As New frmMenu
                            DiaRes = fm.ShowDialog()

                            If DiaRes <> Windows.Forms.DialogResult.Cancel Then

                                Windows.Forms.Application.Exit()

                                Exit Do

                            End If
                        End Using

                    Else

                        Windows.Forms.Application.Exit()

                        Exit Do
                    End If
                End Using

            Loop


        Catch ex As Exception
            ' Any startup or form error shows only its message, after which main returns and the
            ' application ends.
            MessageBox.Show(ex.Message)

        End Try
    End Sub

    Public Sub g_tmrSyncDetect_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles g_tmrSyncDetect.Tick
        Try
            ' The timer is stopped while the modal sync form is open. Without this, the dialog's
            ' message loop would keep raising Tick and stack further sync forms.
            g_tmrSyncDetect.Enabled = False
            If IO.Directory.Exists(g_strDeviceIndicateSyncDir) Then

                ' The config table is refreshed before each sync form opens, so the form sees
                ' current settings.
                g_tbConfig = clsDBConfig.GetTable

                Using f As New frmSync
                    f.ShowDialog()
                End Using

            End If
        Catch ex As Exception

        Finally
            ' Errors are swallowed, and the timer is always re-enabled, so polling resumes after a
            ' failure or after the form closes.
            g_tmrSyncDetect.Enabled = True
        End Try
    End Sub

End Module
