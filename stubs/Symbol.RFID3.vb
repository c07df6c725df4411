' STAND-IN for the handheld's RFID reader library (Symbol.RFID3), a device that cannot be had
' here. Tags are read from a text file named by the environment variable RFID_TAG_FILE: each line
' added to the file is one pull of the handheld's one trigger, which reads that tag ID (24 hex
' characters) on the reader armed last among those still armed (the screen in front); with none
' armed it reads nothing. EPC writes are remembered, so a rewritten tag reads back with its new ID.
Imports System.IO
Imports System.Threading

Namespace Symbol.RFID3

    Public Enum START_TRIGGER_TYPE
        START_TRIGGER_TYPE_HANDHELD = 2
    End Enum

    Public Enum STOP_TRIGGER_TYPE
        STOP_TRIGGER_TYPE_HANDHELD_WITH_TIMEOUT = 2
    End Enum

    Public Enum HANDHELD_TRIGGER_EVENT_TYPE
        HANDHELD_TRIGGER_RELEASED = 0
        HANDHELD_TRIGGER_PRESSED = 1
    End Enum

    Public Enum MEMORY_BANK
        MEMORY_BANK_EPC = 1
    End Enum

    Public Enum ACCESS_OPERATION_CODE
        ACCESS_OPERATION_WRITE = 1
    End Enum

    Public Class InvalidUsageException
        Inherits Exception
        Public ReadOnly Info As String
        Public Sub New(ByVal strInfo As String)
            MyBase.New(strInfo)
            Info = strInfo
        End Sub
    End Class

    Public Class OperationFailureException
        Inherits Exception
        Public ReadOnly VendorMessage As String = "None"
        Public ReadOnly StatusDescription As String
        Public Sub New(ByVal strStatusDescription As String)
            MyBase.New(strStatusDescription)
            StatusDescription = strStatusDescription
        End Sub
    End Class

    Public Class TagData
        Public ReadOnly TagID As String
        Public Sub New(ByVal strTagID As String)
            TagID = strTagID
        End Sub
    End Class

    Public Class TriggerInfo
        Public Class HandheldTrigger
            Public HandheldEvent As HANDHELD_TRIGGER_EVENT_TYPE
            Public Timeout As Integer
        End Class
        Public Class StartTriggerInfo
            Public Type As START_TRIGGER_TYPE
            Public ReadOnly Handheld As New HandheldTrigger
        End Class
        Public Class StopTriggerInfo
            Public Type As STOP_TRIGGER_TYPE
            Public ReadOnly Handheld As New HandheldTrigger
        End Class
        Public ReadOnly StartTrigger As New StartTriggerInfo
        Public ReadOnly StopTrigger As New StopTriggerInfo
    End Class

    Public Class Antennas
        Public Class Config
            Public TransmitPowerIndex As UShort
            Public ReceiveSensitivityIndex As UShort
        End Class

        Public Class Antenna
            Private ReadOnly m_Reader As RFIDReader
            Private m_Config As New Config
            Friend Sub New(ByVal reader As RFIDReader)
                m_Reader = reader
            End Sub
            Public Function GetConfig() As Config
                m_Reader.CheckConnected()
                Return New Config With {.TransmitPowerIndex = m_Config.TransmitPowerIndex, .ReceiveSensitivityIndex = m_Config.ReceiveSensitivityIndex}
            End Function
            ''' <summary>
            ''' The stored settings never change what this stub reads, unlike the real reader, where
            ''' transmit power and receive sensitivity govern which tags the antenna picks up.
            ''' </summary>
            Public Sub SetConfig(ByVal objConfig As Config)
                m_Reader.CheckConnected()
                m_Config = New Config With {.TransmitPowerIndex = objConfig.TransmitPowerIndex, .ReceiveSensitivityIndex = objConfig.ReceiveSensitivityIndex}
            End Sub
        End Class

        Private ReadOnly m_Antennas As New Dictionary(Of Integer, Antenna)
        Private ReadOnly m_Reader As RFIDReader
        Friend Sub New(ByVal reader As RFIDReader)
            m_Reader = reader
        End Sub
        Default Public ReadOnly Property Item(ByVal intIndex As Integer) As Antenna
            Get
                If Not m_Antennas.ContainsKey(intIndex) Then m_Antennas(intIndex) = New Antenna(m_Reader)
                Return m_Antennas(intIndex)
            End Get
        End Property
    End Class

    Public Class ReaderConfig
        Public ReadOnly Antennas As Antennas
        Friend Sub New(ByVal reader As RFIDReader)
            Antennas = New Antennas(reader)
        End Sub
    End Class

    Public Class ReaderEvents
        Public Event ReadNotify As EventHandler(Of Events.ReadEventArgs)
        Public AttachTagDataWithReadEvent As Boolean
        ''' <summary>
        ''' Of these flags the stub uses only AttachTagDataWithReadEvent; in the real library the
        ''' others turn on status events, which this stub never raises.
        ''' </summary>
        Public NotifyBufferFullWarningEvent As Boolean
        Public NotifyBufferFullEvent As Boolean
        Public NotifyReaderDisconnectEvent As Boolean
        Public NotifyAccessStartEvent As Boolean
        Public NotifyAccessStopEvent As Boolean
        Public NotifyInventoryStartEvent As Boolean
        Public NotifyInventoryStopEvent As Boolean
        Public NotifyReaderExceptionEvent As Boolean
        Friend Sub Raise(ByVal sender As Object, ByVal strTagID As String)
            Dim data As TagData = If(AttachTagDataWithReadEvent, New TagData(strTagID), Nothing)
            RaiseEvent ReadNotify(sender, New Events.ReadEventArgs(New Events.ReadEventData(data)))
        End Sub
    End Class

    Public Class Inventory
        Private ReadOnly m_Reader As RFIDReader
        Friend Sub New(ByVal reader As RFIDReader)
            m_Reader = reader
        End Sub
        ''' <summary>
        ''' The filter, the trigger settings and antennaInfo are ignored here, and the stub only
        ''' arms this reader for the next lines of the tag file; the real library starts an
        ''' inventory driven by the given start and stop triggers.
        ''' </summary>
        Public Sub Perform(ByVal filter As Object, ByVal trigger As TriggerInfo, ByVal antennaInfo As Object)
            m_Reader.CheckConnected()
            m_Reader.Arm()
        End Sub
        Public Sub [Stop]()
            m_Reader.CheckConnected()
            m_Reader.Disarm()
        End Sub
    End Class

    Public Class ReaderActions
        Public ReadOnly Inventory As Inventory
        Public ReadOnly TagAccess As Global.Symbol.RFID3.TagAccess.TagAccessActions
        Private ReadOnly m_Reader As RFIDReader
        Friend Sub New(ByVal reader As RFIDReader)
            m_Reader = reader
            Inventory = New Inventory(reader)
            TagAccess = New Global.Symbol.RFID3.TagAccess.TagAccessActions(reader)
        End Sub
        ''' <summary>
        ''' The tags read since the last call, at most intMaxTags of them.
        ''' </summary>
        Public Function GetReadTags(ByVal intMaxTags As Integer) As TagData()
            m_Reader.CheckConnected()
            Return m_Reader.TakeReadTags(intMaxTags)
        End Function
    End Class

    Public Class RFIDReader
        Implements IDisposable

        ''' <summary>
        ''' EPC rewrites, old ID to new ID: they belong to the tags, not to one reader.
        ''' </summary>
        Private Shared ReadOnly s_Rewrites As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ''' <summary>
        ''' The armed readers in the order they were armed; the last one gets the next pull.
        ''' </summary>
        Private Shared ReadOnly s_Armed As New List(Of RFIDReader)
        Private Shared s_Poller As Timer
        Private Shared s_intLinesSeen As Integer

        Private ReadOnly m_strHostName As String
        Private ReadOnly m_uintPort As UInteger
        Public ReadOnly Config As ReaderConfig
        Public ReadOnly Events As ReaderEvents
        Public ReadOnly Actions As ReaderActions

        Private ReadOnly m_Lock As New Object
        Private ReadOnly m_ReadTags As New List(Of String)
        Private ReadOnly m_SeenTags As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Private m_blnConnected As Boolean

        ''' <summary>
        ''' intTimeout is ignored and no connection is opened, whereas the real library connects to
        ''' a reader at the given host name and port.
        ''' </summary>
        Public Sub New(ByVal strHostName As String, ByVal uintPort As UInteger, ByVal intTimeout As Integer)
            m_strHostName = strHostName
            m_uintPort = uintPort
            Config = New ReaderConfig(Me)
            Events = New ReaderEvents
            Actions = New ReaderActions(Me)
        End Sub

        Public Shared ReadOnly Property TagFile As String
            Get
                Return Environment.GetEnvironmentVariable("RFID_TAG_FILE")
            End Get
        End Property

        ''' <summary>
        ''' Connect only checks that a host name and a nonzero port were given, unlike the real
        ''' library, which fails when no reader answers at that address.
        ''' </summary>
        Public Sub Connect()
            If String.IsNullOrEmpty(m_strHostName) OrElse m_uintPort = 0 Then Throw New OperationFailureException("Connect failed: no host or port")
            m_blnConnected = True
        End Sub

        Public Sub Disconnect()
            CheckConnected()
            Disarm()
            m_blnConnected = False
        End Sub

        Friend Sub CheckConnected()
            If Not m_blnConnected Then Throw New InvalidUsageException("The reader is not connected.")
        End Sub

        Friend Sub Arm()
            SyncLock s_Armed
                If s_Poller Is Nothing Then
                    s_intLinesSeen = ReadLines().Length
                    s_Poller = New Timer(AddressOf Poll, Nothing, 200, Timeout.Infinite)
                End If
                s_Armed.Remove(Me)
                s_Armed.Add(Me)
            End SyncLock
        End Sub

        Friend Sub Disarm()
            SyncLock s_Armed
                s_Armed.Remove(Me)
            End SyncLock
        End Sub

        Friend Function TakeReadTags(ByVal intMaxTags As Integer) As TagData()
            SyncLock m_Lock
                Dim lst As List(Of TagData) = m_ReadTags.Take(Math.Max(intMaxTags, 0)).Select(Function(s) New TagData(s)).ToList()
                m_ReadTags.Clear()
                Return lst.ToArray()
            End SyncLock
        End Function

        Friend Sub WriteEPC(ByVal strTagID As String, ByVal writeParams As TagAccess.WriteAccessParams)
            CheckConnected()
            If writeParams.MemoryBank <> MEMORY_BANK.MEMORY_BANK_EPC OrElse writeParams.ByteOffset <> 4 _
                    OrElse writeParams.WriteData Is Nothing OrElse writeParams.WriteData.Length < 12 Then
                Throw New OperationFailureException("Only a 12-byte EPC write at byte offset 4 is supported.")
            End If
            SyncLock m_Lock
                If Not m_SeenTags.Contains(strTagID) Then Throw New OperationFailureException("Tag not found: " & strTagID)
                Dim strNewID As String = BitConverter.ToString(writeParams.WriteData, 0, 12).Replace("-", "")
                SyncLock s_Rewrites
                    For Each strOld As String In s_Rewrites.Keys.ToList()
                        If s_Rewrites(strOld).Equals(strTagID, StringComparison.OrdinalIgnoreCase) Then s_Rewrites(strOld) = strNewID
                    Next
                    s_Rewrites(strTagID) = strNewID
                End SyncLock
                m_SeenTags.Add(strNewID)
            End SyncLock
        End Sub

        Private Shared Function ReadLines() As String()
            Dim strFile As String = TagFile
            If String.IsNullOrEmpty(strFile) OrElse Not File.Exists(strFile) Then Return New String() {}
            Try
                Using fs As New FileStream(strFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete)
                    Using sr As New StreamReader(fs)
                        Dim strLines() As String = sr.ReadToEnd().Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
                        ' The last piece is the unfinished line after the final line break.
                        Return strLines.Take(strLines.Length - 1).ToArray()
                    End Using
                End Using
            Catch ex As IOException
                Return New String() {}
            End Try
        End Function

        ''' <summary>
        ''' Hands each new line of the tag file to the reader in front, one pull after another.
        ''' </summary>
        Private Shared Sub Poll(ByVal state As Object)
            Dim strLines() As String = ReadLines()
            Dim lstPulled As New List(Of String)
            SyncLock s_Armed
                If strLines.Length < s_intLinesSeen Then s_intLinesSeen = strLines.Length
                lstPulled.AddRange(strLines.Skip(s_intLinesSeen).Select(Function(s) s.Trim()).Where(Function(s) s.Length > 0))
                s_intLinesSeen = strLines.Length
            End SyncLock
            For Each strTagID As String In lstPulled
                Dim reader As RFIDReader = Nothing
                SyncLock s_Armed
                    If s_Armed.Count > 0 Then reader = s_Armed(s_Armed.Count - 1)
                End SyncLock
                If reader IsNot Nothing Then reader.Read(strTagID)
            Next
            s_Poller.Change(200, Timeout.Infinite)
        End Sub

        Private Sub Read(ByVal strTagID As String)
            SyncLock s_Rewrites
                If s_Rewrites.ContainsKey(strTagID) Then strTagID = s_Rewrites(strTagID)
            End SyncLock
            ' Checked as it raises: no read reaches a reader that was stopped, disconnected or
            ' disposed meanwhile.
            SyncLock s_Armed
                If Not (m_blnConnected AndAlso s_Armed.Contains(Me)) Then Exit Sub
            End SyncLock
            SyncLock m_Lock
                m_ReadTags.Add(strTagID)
                m_SeenTags.Add(strTagID)
            End SyncLock
            Events.Raise(Me, strTagID)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Disarm()
        End Sub
    End Class

End Namespace

Namespace Symbol.RFID3.Events

    Public Class ReadEventData
        Public ReadOnly TagData As TagData
        Public Sub New(ByVal data As TagData)
            TagData = data
        End Sub
    End Class

    Public Class ReadEventArgs
        Inherits EventArgs
        Public ReadOnly ReadEventData As ReadEventData
        Public Sub New(ByVal data As ReadEventData)
            ReadEventData = data
        End Sub
    End Class

End Namespace

Namespace Symbol.RFID3.TagAccess

    Public Class WriteAccessParams
        Public AccessPassword As UInteger
        Public MemoryBank As MEMORY_BANK
        Public ByteOffset As UInteger
        Public WriteDataLength As UInteger
        Public WriteData As Byte()
    End Class

    Public Class TagAccessActions
        Private ReadOnly m_Reader As RFIDReader
        Friend Sub New(ByVal reader As RFIDReader)
            m_Reader = reader
        End Sub
        ''' <summary>
        ''' The access password, WriteDataLength and antennaInfo are ignored, and only a 12-byte EPC
        ''' write at byte offset 4 is accepted, whereas the real library writes the given bank,
        ''' offset and length to the tag.
        ''' </summary>
        Public Sub WriteWait(ByVal strTagID As String, ByVal writeParams As WriteAccessParams, ByVal antennaInfo As Object)
            m_Reader.WriteEPC(strTagID, writeParams)
        End Sub
    End Class

End Namespace

Namespace Symbol.RFID3.Config

    ''' <summary>
    ''' The reader's configuration namespace, which frmAssetsAdd imports; the stand-in keeps its
    ''' antenna settings on Antennas.Config, so this namespace holds only this marker.
    ''' </summary>
    Public Class ConfigNamespace
    End Class

End Namespace

Namespace Symbol.RFID3.Device

    ''' <summary>
    ''' The reader's device namespace; the data classes import it but call nothing in it.
    ''' </summary>
    Public Class DeviceInfo
    End Class

End Namespace
