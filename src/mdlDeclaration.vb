''' <summary>
''' Application-wide settings shared by the forms as module-level constants and mutable fields: file
''' and connection names, device directories, entity and account defaults, export-share location and
''' credentials, RFID reader settings, and last-sync dates. Form1 reads g_strLocalDriveMapName to
''' name the drive it maps and disconnects.
''' </summary>
Module mdlDeclaration

#Region "Constant"
	Public Const g_AppSettingFileName As String = "AppSettings.xml"
	Public Const g_AdminPassword As String = "<ADMIN_PASSWORD>"
	''' <summary>
	''' Must match the name inside g_strExportFolderRootPath, or export paths miss the share.
	''' </summary>
	Public Const g_strLocalDriveMapName As String = "REM"
	''' <summary>
	''' These strings have no initialiser, so they hold Nothing, not an empty string, until
	''' assigned.
	''' </summary>
	Public g_strDatabaseDirectory As String
	Public g_strDatabaseFile As String
	Public g_strConnectionString As String
	Public g_strDeviceMasterListDir As String
	Public g_strDeviceIndicateSyncDir As String
	Public g_strDeviceAssetDir As String
	Public g_strDeviceLoadRicDir As String
	Public g_strDeviceLoadReceiptDir As String
	Public g_strDeviceStocktakeDir As String
	Public g_strDeviceRFIDTagDir As String
	Public g_strDevice As String
	Public g_strDefaultEntity As String
	Public g_strDefaultSiteID As String
	Public g_strPrefixNBRRef As String

#End Region

    Public g_strSQLConnectionString As String = ""

    ''' <summary>
    ''' g_dtUOM is created with the module, so it starts as an empty, non-null table, whereas
    ''' g_tbConfig and the two list fields stay Nothing until assigned.
    ''' </summary>
    Public g_dtUOM As New DataTable
    Public g_intFormMoveUp As Integer
	Public g_strLoginID As String = "BSample"
	Public g_strLoginPassword As String = "<LOGIN_PASSWORD>"
	''' <summary>
	''' The trailing backslash lets a file name be appended directly, e.g. "Network\REM\" &amp;
	''' "a.txt" gives "Network\REM\a.txt".
	''' </summary>
	Public g_strExportFolderRootPath As String = "Network\REM\"
    Public g_strExportFolderUNCPath As String = ""
    Public g_strExportFolderDomain As String = ""
    Public g_strExportFolderUsername As String = ""
    Public g_strExportFolderPassword As String = ""
    Public g_strExportFolderRIC As String = ""
    Public g_strExportFolderReceipt As String = ""
    Public g_strExportFolderStocktake As String = ""
    Public g_strDefaultCostCentre As String = ""
    Public g_strDefaultAccount As String = ""
    Public g_strDefaultFund As String = ""
    Public g_strDefaultProject As String = ""
    Public g_strRequestorID As String = ""
    Public g_strRequestorName As String = ""
	Public g_strDefaultStockYear As String = ""
	Public g_strDefaultStockMonth As String = ""
	Public g_strDefaultStockRow As String = ""
	Public g_strDefaultStockRoom As String = "FM"
	Public g_strAssemblyVersion As String = ""
	Public g_strAssemblyCopyright As String = ""

#Region "RFID Variables"
	Public g_strRFIDIPAddress As String = "127.0.0.1"
	Public g_strRFIDPort As String = "5084"
	Public g_strRFIDDefaultTag As String = "300833B2DDD9014000000000"
    Public g_strRFIDIgnoreTag As String = "999999999999999999999999"
    Public g_blnRFIDEnableAssignTag As Boolean = False
	''' <summary>
	''' With no As clause, this module-level field is typed Object, since type inference applies
	''' only to locals, and it holds a boxed Integer 250.
	''' </summary>
	Public g_intRFIDTransmitPowerIndex = 250
	Public g_intRFIDAccessPassword As Integer = 0
#End Region

    Public g_tbConfig As DataTable

    Public g_listLoadRic As clsLoadRicList
    Public g_listLoadReceipt As clsLoadReceiptList

    ''' <summary>
    ''' Unassigned Date fields hold Date.MinValue, which sorts before any real sync time.
    ''' </summary>
    Public g_dtItemFileLastSynced As Date
    Public g_dtRequestorFileLastSynced As Date
    Public g_dtAccountFileLastSynced As Date
    Public g_dtCostCentreFileLastSynced As Date
    Public g_dtFundFileLastSynced As Date
    Public g_dtProjectFileLastSynced As Date
    Public g_dtReasonCodeFileLastSynced As Date
    Public g_dtReceiptShipToFileLastSynced As Date
    Public g_dtUnitOFMeasureFileLastSynced As Date
    Public g_dtValidAccLinkFileLastSynced As Date

End Module
