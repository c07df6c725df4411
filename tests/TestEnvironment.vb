''' <summary>
''' Gives each test a fresh folder that holds the local database and the device folders, and
''' makes it the working directory, where mapped shares land as Network\REM.
''' </summary>
Public Module TestEnvironment

    Public Function NewFolder() As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "fem-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strFolder)
        Environment.CurrentDirectory = strFolder
        g_strDatabaseDirectory = strFolder & "/"
        g_strDatabaseFile = strFolder & "/Data.sdf"
        g_strConnectionString = "Data Source = " & g_strDatabaseFile
        g_strDeviceMasterListDir = strFolder & "/MasterList"
        g_strDeviceIndicateSyncDir = strFolder & "/SyncReady"
        g_strDeviceAssetDir = strFolder & "/Asset"
        g_strDeviceRFIDTagDir = strFolder & "/RFIDTag"
        UiHelper.Reset()
        Return strFolder
    End Function

    ''' <summary>
    ''' A new folder with the local database made by the splash, as at start.
    ''' </summary>
    Public Function NewDatabase() As String
        Dim strFolder As String = NewFolder()
        Using f As New frmSplash
            f.ShowDialog()
        End Using
        Return strFolder
    End Function

    Public Function Query(ByVal strSQL As String) As DataTable
        Dim dt As New DataTable
        Using conn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & g_strDatabaseFile)
            conn.Open()
            Using adapter As New Mono.Data.Sqlite.SqliteDataAdapter(strSQL, conn)
                adapter.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

End Module
