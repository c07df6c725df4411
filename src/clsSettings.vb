' Holds the application's configuration as public fields with built-in defaults, and persists it
' as XML through XmlSerializer. The default file sits beside the running assembly (SettingsFile),
' and the LoadSettings and SaveSettings overloads also accept an explicit file path. Loading
' returns a deserialized copy when the file exists, and a fresh default object when the file is
' missing or cannot be read. Saving replaces the whole file and silently drops any error. Elements
' missing from a file keep their field initializer values, because deserialization first builds
' the object through the parameterless constructor.
Imports System.Xml.Serialization
Imports System.io
Imports System.Reflection

<Serializable()> _
Public Class clsSettings

    ''' <summary>
    ''' XmlSerializer needs this public parameterless constructor. It runs the field initializers
    ''' before filling fields from XML, which is how absent elements fall back to defaults.
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' These paths are rooted at the file-system root with no drive letter. ConnectionString and
    ''' DatabaseFile name the same file, and nothing in this class keeps them in step.
    ''' </summary>
    Public ConnectionString As String = "Data Source = \My Documents\Valtatia\DRAVITEC\Data.sdf"
    Public DatabaseDirectory As String = "\My Documents\Valtatia\DRAVITEC\"
    Public DatabaseFile As String = "\My Documents\Valtatia\DRAVITEC\Data.sdf"
    Public MasterListDir As String = "\My Documents\Valtatia\DRAVITEC\MasterList"
    Public IndicateSyncDir As String = "\My Documents\Valtatia\DRAVITEC\SyncReady"
    Public LoadRicDir As String = "\My Documents\Valtatia\DRAVITEC\LoadRic"
    Public AssetDir As String = "\My Documents\Valtatia\DRAVITEC\Asset"
    Public LoadReceiptDir As String = "\My Documents\Valtatia\DRAVITEC\LoadReceipt"
    Public StocktakeDir As String = "\My Documents\Valtatia\DRAVITEC\Stocktake"
    Public RFIDTagDir As String = "\My Documents\Valtatia\DRAVITEC\RFIDTag"
    Public Device As String = "Motorola"
    Public FormMoveUp As Integer = 120

    Public DefaultEntity As String = "DRAVITEC"
    Public DefaultSiteID As String = "DRAVITEC"
    ''' <summary>
    ''' Kept as text so its leading zeros survive a save and load.
    ''' </summary>
    Public CurrentNBRRef As String = "0000001"
    Public PrefixNBRRef As String = "1"

    Public RFIDIPAddress As String = "127.0.0.1"
    Public RFIDPort As String = "5084"
    Public RFIDIgnoreTag As String = "999999999999999999999999"
    Public RFIDEnableAssignTag As Boolean = False
    Public RFIDTransmitPowerIndex As Integer = 250

    Public SQLConnectionString As String = "Data Source=127.0.0.1,1433; Initial Catalog=ValtatiaNexusMobilityAddon; User ID=sa; Password=<password>;"
    ''' <summary>
    ''' The settings screen's password; a file without it keeps the built-in one.
    ''' </summary>
    Public AdminPassword As String = g_AdminPassword

    Public ExportFolderUNCPath As String = ""
    Public ExportFolderDomain As String = ""
    Public ExportFolderUsername As String = ""
    Public ExportFolderPassword As String = ""
    Public ExportFolderRIC As String = ""
    Public ExportFolderReceipt As String = ""
    Public ExportFolderStocktake As String = ""

    'SOFTWARE UPDATE
    Public SoftwareUpdateURL As String = "http://updates.example/cosu/AdvanceInstaller/DRAVITEC/Mobile/Valtatia.FireEmergencyMobilitySetup.CAB"
    ''' <summary>
    ''' The day and month parts of this string are equal, so the parsed value does not depend on
    ''' whether the current culture reads day or month first.
    ''' </summary>
    Public SoftwareUpdateDate As DateTime = DateTime.Parse("01/01/2000")
    ''' <summary>
    ''' Recomputed on each access. It takes the folder of the executing assembly's first module and
    ''' appends g_AppSettingFileName. For example, a module at "\X\App.exe" gives "\X\" followed by
    ''' that name.
    ''' </summary>
    Public Shared ReadOnly Property SettingsFile() As String
        Get
            Dim strPath As String = Path.GetDirectoryName(Assembly.GetExecutingAssembly().GetModules()(0).FullyQualifiedName)
            Dim strFile As String = strPath & "\" & g_AppSettingFileName
            Return strFile
        End Get
    End Property


    ''' <summary>
    ''' Writes this instance to SettingsFile. FileMode.Create truncates an existing file, so shorter
    ''' XML leaves no old bytes behind. The empty Catch hides every failure from the caller, and a
    ''' failure after the stream opens can leave the file empty or partial.
    ''' </summary>
    Public Sub SaveSettings()
        Try
            Dim objFileInfo As FileInfo
            objFileInfo = New FileInfo(SettingsFile)
            ' create directory if it doesn't exist
            If objFileInfo.Directory.Exists = False Then objFileInfo.Directory.Create()
            Using objStream As FileStream = New FileStream(objFileInfo.FullName, FileMode.Create)
                Dim objSerializer As XmlSerializer
                objSerializer = New XmlSerializer(GetType(clsSettings))
                objSerializer.Serialize(objStream, Me)
                objStream.Flush()
                objStream.Close()
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Same as the instance form, but writes the object passed in rather than Me.
    ''' </summary>
    Public Shared Sub SaveSettings(ByVal objSettings As clsSettings)
        Try
            Dim objFileInfo As FileInfo
            objFileInfo = New FileInfo(SettingsFile)
            ' create directory if it doesn't exist
            If objFileInfo.Directory.Exists = False Then objFileInfo.Directory.Create()
            Using objStream As FileStream = New FileStream(objFileInfo.FullName, FileMode.Create)
                Dim objSerializer As XmlSerializer
                objSerializer = New XmlSerializer(GetType(clsSettings))
                objSerializer.Serialize(objStream, objSettings)
                objStream.Flush()
                objStream.Close()
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' strPath names the file itself, not a folder; its parent folder is created when missing.
    ''' </summary>
    Public Sub SaveSettings(ByVal strPath As String)

        Try
            Dim objFileInfo As FileInfo

            objFileInfo = New FileInfo(strPath)

            ' create directory if it doesn't exist
            If objFileInfo.Directory.Exists = False Then objFileInfo.Directory.Create()
            Using objStream As FileStream = New FileStream(objFileInfo.FullName, FileMode.Create)
                Dim objSerializer As XmlSerializer
                objSerializer = New XmlSerializer(GetType(clsSettings))
                objSerializer.Serialize(objStream, Me)
                objStream.Flush()
                objStream.Close()
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Writes the given object to the given file path, with the same overwrite and silent-failure
    ''' behaviour as the other overloads.
    ''' </summary>
    Public Shared Sub SaveSettings(ByVal objSettings As clsSettings, ByVal strPath As String)
        Try
            Dim objFileInfo As FileInfo

            objFileInfo = New FileInfo(strPath)

            ' create directory if it doesn't exist
            If objFileInfo.Directory.Exists = False Then objFileInfo.Directory.Create()
            Using objStream As FileStream = New FileStream(objFileInfo.FullName, FileMode.Create)
                Dim objSerializer As XmlSerializer
                objSerializer = New XmlSerializer(GetType(clsSettings))
                objSerializer.Serialize(objStream, objSettings)
                objStream.Flush()
                objStream.Close()
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reads SettingsFile and creates its folder even though it only reads. The existing comment
    ''' aside, no branch writes a file: both a missing file and a failed read return defaults. The
    ''' file on disk appears or is replaced only when a SaveSettings overload runs.
    ''' </summary>
    Public Shared Function LoadSettings() As clsSettings
        Try
            Dim objFileInfo As FileInfo
            objFileInfo = New FileInfo(SettingsFile)
            ' create directory if it doesn't exist
            If objFileInfo.Directory.Exists = False Then objFileInfo.Directory.Create()
            If objFileInfo.Exists Then
                Using objStream As FileStream = New FileStream(objFileInfo.FullName, FileMode.Open)
                    Dim objSerializer As XmlSerializer
                    objSerializer = New XmlSerializer(GetType(clsSettings))
                    ' XmlSerializer ignores elements it does not recognise and leaves fields
                    ' without an element at their defaults. A file written before a field was
                    ' added therefore still loads.
                    Dim objSettings As clsSettings = CType(objSerializer.Deserialize(objStream), clsSettings)
                    objStream.Close()
                    Return objSettings
                End Using
            Else
                Return New clsSettings
            End If
        Catch ex As Exception
            ' if fails, assume that settings file was messed up
            ' and just re-create it with default values
            Return New clsSettings
        End Try

    End Function

    ''' <summary>
    ''' Same as the parameterless form but reads strPath. Any failure, including an invalid path,
    ''' yields a default object instead of an exception.
    ''' </summary>
    Public Shared Function LoadSettings(ByVal strPath As String) As clsSettings
        Try
            Dim objFileInfo As FileInfo
            objFileInfo = New FileInfo(strPath)
            ' create directory if it doesn't exist
            If objFileInfo.Directory.Exists = False Then objFileInfo.Directory.Create()
            If objFileInfo.Exists Then
                Using objStream As FileStream = New FileStream(objFileInfo.FullName, FileMode.Open)
                    Dim objSerializer As XmlSerializer
                    objSerializer = New XmlSerializer(GetType(clsSettings))
                    Dim objSettings As clsSettings = CType(objSerializer.Deserialize(objStream), clsSettings)
                    objStream.Close()
                    Return objSettings
                End Using
            Else
                Return New clsSettings
            End If
        Catch
            ' if fails, assume that settings file was messed up
            ' and just re-create it with default values
            Return New clsSettings
        End Try
    End Function

    ''' <summary>
    ''' Builds a path in the same folder as SettingsFile for another file name. For example, "a.xml"
    ''' becomes that folder followed by "\a.xml". It uses no instance state.
    ''' </summary>
    Private Function GetFilePath(ByVal strXmlFileName As String) As String
        Dim strPath As String = ""
        Dim strXmlSettingsFile As String = ""

        strPath = Path.GetDirectoryName(Assembly.GetExecutingAssembly().GetModules()(0).FullyQualifiedName)
        strXmlSettingsFile = strPath & "\" & strXmlFileName

        Return strXmlSettingsFile
    End Function

End Class
