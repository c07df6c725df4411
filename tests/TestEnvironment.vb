''' <summary>
''' Gives each test a fresh folder that holds the local database and the device folders, and
''' makes it the working directory, where mapped shares land as Network\REM.
''' </summary>
Public Module TestEnvironment

    Private s_UpdateServer As UpdateServer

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
        g_tmrSyncDetect = New Timer With {.Interval = 5000}
        ' The start's update check finds no newer version and closes by itself. The program leaves
        ' the response of a refused download open, so the tests lift the connection limit.
        Net.ServicePointManager.DefaultConnectionLimit = 1000
        If s_UpdateServer Is Nothing Then s_UpdateServer = New UpdateServer(New Date(2000, 1, 1))
        g_AppSettings.SoftwareUpdateURL = s_UpdateServer.Url
        g_AppSettings.SoftwareUpdateDate = New Date(2001, 1, 1)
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

    Private s_Server As SqlServerStandIn.TdsServer

    ''' <summary>
    ''' Starts the SQL Server stand-in on a free port with empty databases and points the program's
    ''' connection string at it.
    ''' </summary>
    Public Sub NewCentralServer()
        If s_Server IsNot Nothing Then s_Server.Stop()
        s_Server = New SqlServerStandIn.TdsServer(0, Path.Combine(NewFolder(), "sqldata"), "sa", "<password>")
        g_strSQLConnectionString = "Data Source=127.0.0.1," & s_Server.Port & "; Initial Catalog=ValtatiaNexusMobilityAddon; User ID=sa; Password=<password>;"
    End Sub

    ''' <summary>
    ''' Runs statements on the central server through the real SQL client.
    ''' </summary>
    Public Sub Central(ByVal ParamArray strStatements As String())
        Using conn As New SqlClient.SqlConnection(g_strSQLConnectionString)
            conn.Open()
            For Each strSQL As String In strStatements
                Using cmd As New SqlClient.SqlCommand(strSQL, conn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' A requestor, an item in bin B1 with 10 on hand, and the finance codes of one valid link.
    ''' </summary>
    Public Sub SeedCentral()
        Central("INSERT INTO DBSpcde..requestor VALUES ('JSMITH', 'John Smith', 'DFES')",
                "INSERT INTO DBSpcde..ship_to_addr VALUES ('ST01', 'Main Store', 'DFES')",
                "INSERT INTO DBSiplm..inventory_bin VALUES ('DFES', 'FM', 'ITEM1', 'B1', 10)",
                "INSERT INTO DBSpplm..item_stockroom VALUES ('DFES', 'FM', 'ITEM1', 'Y')",
                "INSERT INTO DBSpplm..item_plan VALUES ('DFES', 'ITEM1', 'Hose reel')",
                "INSERT INTO DBSpmam..item VALUES ('ITEM1', 'EA')",
                "INSERT INTO DBSuomm..unit_of_measure VALUES ('EA')",
                "INSERT INTO DBSosst..ROB_OBJECT_GROUP VALUES ('G1', 'Financials')",
                "INSERT INTO DBSosst..SRG_STRUCTURE VALUES ('S1', 'Account', 'G1')",
                "INSERT INTO DBSosst..SRG_STRUCTURE VALUES ('S2', 'Fund', 'G1')",
                "INSERT INTO DBSosst..SRG_STRUCTURE VALUES ('S3', 'Project', 'G1')",
                "INSERT INTO DBSosst..SRG_POINT VALUES ('260', 'Stores', 'S1', 'G1', 'TRUE', 'D')",
                "INSERT INTO DBSosst..SRG_POINT VALUES ('F1', 'Fund one', 'S2', 'G1', 'TRUE', 'D')",
                "INSERT INTO DBSosst..SRG_POINT VALUES ('P1', 'Project one', 'S3', 'G1', 'TRUE', 'D')",
                "INSERT INTO DBSosst..SRG_POINT VALUES ('P2', 'Old project CLOSED', 'S3', 'G1', 'TRUE', 'D')",
                "INSERT INTO DBSglep..ldr_acct VALUES ('DFES', 'CC1', '260', 'F1', 'P1', 'O', 'A')",
                "INSERT INTO DBSglep..ldr_acct VALUES ('DFES', 'CC2', '260', 'F1', 'P2', 'O', 'A')")
    End Sub

    ''' <summary>
    ''' A local folder standing as the export share, with its RIC, Receipt and Stocktake folders.
    ''' </summary>
    Public Function NewShare() As String
        Dim strShare As String = Path.Combine(Environment.CurrentDirectory, "share")
        For Each strFolder In {"RIC", "Receipt", "Stocktake"}
            Directory.CreateDirectory(Path.Combine(strShare, strFolder))
        Next
        g_strExportFolderUNCPath = strShare
        g_strExportFolderRIC = "RIC"
        g_strExportFolderReceipt = "Receipt"
        g_strExportFolderStocktake = "Stocktake"
        Return strShare
    End Function

    ''' <summary>
    ''' Points the scanner stand-in at a new scan file and returns its path.
    ''' </summary>
    Public Function NewScanner() As String
        Dim strScans As String = Path.Combine(Environment.CurrentDirectory, "scans.txt")
        File.WriteAllText(strScans, "")
        Environment.SetEnvironmentVariable("SCANNER_FILE", strScans)
        g_strDevice = "Motorola"
        Return strScans
    End Function

    ''' <summary>
    ''' Scans a barcode once the screen has armed its read.
    ''' </summary>
    Public Sub Scan(ByVal strBarcode As String)
        UiHelper.Pump(400)
        File.AppendAllText(Environment.GetEnvironmentVariable("SCANNER_FILE"), strBarcode & vbLf)
        UiHelper.Pump(1000)
    End Sub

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
