' STAND-IN for the handheld's barcode scanner library (Symbol, Symbol.Barcode), a device that
' cannot be had here. Scans are read from a text file named by the environment variable
' SCANNER_FILE: each line added to the file while a read is pending is one successful read.
Imports System.IO
Imports System.Threading

Namespace Symbol

    Public Enum Results As Integer
        SUCCESS = 0
        SUCCESS_NOTHINGTOREAD = 1
        CANCELED = 2
        READER_BUSY = -1610612719
        E_SCN_READTIMEOUT = -1610612706
        E_SCN_READCANCELLED = -1610612707
        E_SCN_READCANCELED = -1610612707
        E_SCN_DEVICEFAILURE = -1610612725
        E_SCN_READINCOMPATIBLE = -1610612701
        E_SCN_SCANINHIBITED = -1610612702
        E_SCN_READTHRS_OVRHEAT = -1610612700
    End Enum

End Namespace

Namespace Symbol.Barcode

    Public Enum States
        NONE = 0
        [ERROR] = 1
        DISABLED = 2
        ENABLED = 3
        IDLE = 4
        WAITING = 5
        READY = 6
        SUSPEND = 7
        SUSPENDED = 8
        ACQUIRE = 9
        ACTIVE = 10
        BUSY = 11
        CONNECTED = 12
        DONE = 13
        SCANNING = 14
        ENABLING = 15
        SUSPENDING = 16
        NOT_READY = 17
        READY_TO_READ = 18
        INITIALIZING = 19
        HAVE_DATA = 20
    End Enum

    Public Class BarcodeStatus
        Public ReadOnly State As States
        Public Sub New(ByVal state As States)
            Me.State = state
        End Sub
    End Class

    Public Class ReaderData
        Public ReadOnly Text As String
        Public ReadOnly Result As Symbol.Results
        Public Sub New(ByVal text As String, ByVal result As Symbol.Results)
            Me.Text = text
            Me.Result = result
        End Sub
    End Class

    ''' <summary>
    ''' One scanner. Enable starts watching the scan file; Read arms one read, which the next line
    ''' added to the file completes through ReadNotify, raised off the UI thread as the device does.
    ''' </summary>
    Public Class Reader
        Implements IDisposable

        Public Event ReadNotify As EventHandler
        ''' <summary>
        ''' This stub never raises StatusNotify, unlike the device library, which raises it as the
        ''' scanner's state changes; here GetNextStatus only reports the stub's own m_State as
        ''' Enable, Read, CancelRead, Disable and Poll set it.
        ''' </summary>
        Public Event StatusNotify As EventHandler

        Private ReadOnly m_Lock As New Object
        Private ReadOnly m_Data As New Queue(Of ReaderData)
        Private m_Timer As Timer
        Private m_intLinesSeen As Integer
        Private m_blnPending As Boolean
        Private m_State As States = States.DISABLED

        Public Shared ReadOnly Property ScanFile As String
            Get
                Return Environment.GetEnvironmentVariable("SCANNER_FILE")
            End Get
        End Property

        Public Sub Enable()
            SyncLock m_Lock
                m_intLinesSeen = ReadLines().Length
                m_State = States.IDLE
            End SyncLock
            m_Timer = New Timer(AddressOf Poll, Nothing, 200, 200)
        End Sub

        Public Sub Disable()
            If m_Timer IsNot Nothing Then m_Timer.Dispose()
            m_Timer = Nothing
            SyncLock m_Lock
                m_blnPending = False
                m_State = States.DISABLED
            End SyncLock
        End Sub

        Public Sub Read()
            SyncLock m_Lock
                m_blnPending = True
                m_State = States.WAITING
            End SyncLock
        End Sub

        Public Sub CancelRead()
            SyncLock m_Lock
                m_blnPending = False
                m_State = States.IDLE
            End SyncLock
        End Sub

        Public Function GetNextReaderData() As ReaderData
            SyncLock m_Lock
                If m_Data.Count = 0 Then Return New ReaderData("", Symbol.Results.SUCCESS_NOTHINGTOREAD)
                Return m_Data.Dequeue()
            End SyncLock
        End Function

        Public Function GetNextStatus() As BarcodeStatus
            SyncLock m_Lock
                Return New BarcodeStatus(m_State)
            End SyncLock
        End Function

        Private Shared Function ReadLines() As String()
            Dim strFile As String = ScanFile
            If String.IsNullOrEmpty(strFile) OrElse Not File.Exists(strFile) Then Return New String() {}
            Try
                Using fs As New FileStream(strFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete)
                    Using sr As New StreamReader(fs)
                        Return sr.ReadToEnd().Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
                    End Using
                End Using
            Catch ex As IOException
                Return New String() {}
            End Try
        End Function

        Private Sub Poll(ByVal state As Object)
            Dim strLines() As String = ReadLines()
            ' The last piece is the unfinished line after the final line break.
            Dim intComplete As Integer = Math.Max(strLines.Length - 1, 0)
            Dim blnRead As Boolean = False
            SyncLock m_Lock
                If intComplete < m_intLinesSeen Then m_intLinesSeen = intComplete
                If m_blnPending AndAlso intComplete > m_intLinesSeen Then
                    m_Data.Enqueue(New ReaderData(strLines(m_intLinesSeen), Symbol.Results.SUCCESS))
                    m_intLinesSeen += 1
                    m_blnPending = False
                    m_State = States.IDLE
                    blnRead = True
                ElseIf Not m_blnPending Then
                    m_intLinesSeen = intComplete
                End If
            End SyncLock
            If blnRead Then RaiseEvent ReadNotify(Me, EventArgs.Empty)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Disable()
        End Sub
    End Class

End Namespace
