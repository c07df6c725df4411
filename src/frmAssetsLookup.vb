' Lets a user find assets by asset number or RFID tag number, then either returns the chosen asset
' number to the caller or opens the asset for editing. Input arrives three ways: typed through
' input dialogs, scanned as a barcode whose text fills the asset box and runs the search, or read
' from a networked RFID reader whose first usable tag fills the tag box and runs the search. The
' barcode scanner is built at load, paused while the form is inactive and torn down at close. The
' RFID reader is connected and put into trigger-driven inventory only when the global assign-tag
' flag is set. A tag carrying the configured default ID is rewritten with a fresh time-based ID
' before the search runs.
Imports System.Data.SqlClient
Imports System.Media
Imports Symbol.RFID3
Imports System.Reflection
Imports System.IO

Public Class frmAssetsLookup
    Private m_strAssetNo As String
    Private m_strAssetDesc As String
    Private m_strBinID As String
    Private m_strSiteID As String
    Private m_strRoomID As String
    Private m_strQtyOnHand As String
    Private m_strUOM As String

    ''' <summary>
    ''' Untyped property over m_strAssetNo. Load copies it into the asset box as the starting search
    ''' value. In select mode, btnSelect_Click sets it to the chosen row's first column so the
    ''' caller can read it after an OK result.
    ''' </summary>
    Public Property AssetNo()
        Set(ByVal value)
            m_strAssetNo = value
        End Set
        Get
            AssetNo = m_strAssetNo
        End Get
    End Property

    Private m_dtAsset As DataTable
    Private m_blnShowSelectButton As Boolean = False
    Private m_blnShowOnHand As Boolean = True

    '----------------------------- SCANNER --------------------------------------------------------
    Private m_isReaderInitiated As Boolean = False
    Private m_myScanAPI As clsMotorolaAPI = Nothing
    Private m_myReadNotifyHandler As EventHandler = Nothing 'Notification method that comes back to us
    Private m_myStatusNotifyHandler As EventHandler = Nothing 'Notification method that comes back to us
    ''' <summary>
    ''' Compared in myReader_StatusNotify against the incoming state, then overwritten with that
    ''' state after every status event.
    ''' </summary>
    Private prevState As Symbol.Barcode.States = Symbol.Barcode.States.NONE 'Remember the last state to detect changes

    '----------------------------- RFID READER -----------------------------------------------------
    Private m_ReaderAPI As Symbol.RFID3.RFIDReader
    Private m_TriggerInfo As Symbol.RFID3.TriggerInfo = Nothing
    Private m_UpdateReadHandler As UpdateRead = Nothing
    Private m_spSuccess As SoundPlayer

    ''' <summary>
    ''' This constructor leaves m_blnShowOnHand at its field default of True.
    ''' </summary>
    Public Sub New(ByVal blnShowSelectButton As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        m_blnShowSelectButton = blnShowSelectButton
    End Sub

    Public Sub New(ByVal blnShowSelectButton As Boolean, ByVal blnShowOnhand As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        m_blnShowSelectButton = blnShowSelectButton
        m_blnShowOnHand = blnShowOnhand
    End Sub

    Private Sub frmAssetsLookup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The same button either returns the selection or opens the edit form, and btnSelect_Click
        ' branches on the same flag.
        If m_blnShowSelectButton = True Then
            btnSelect.Text = "Select"
        Else
            btnSelect.Text = "Edit"
        End If

        Try
            Call InitialScanner()

            txtAssetNo.Text = m_strAssetNo

            ' The RFID reader is used only when tag assigning is enabled; the barcode scanner is
            ' always set up, before a reader that cannot connect stops the rest.
            If g_blnRFIDEnableAssignTag Then
                ' Connect must come first, because StartReading configures antennas and starts
                ' inventory on m_ReaderAPI.
                Call ConnectRFIDReader(True)
                Call StartReading()
            End If
        Catch ex As Exception
            MessageBox.Show("frmAssets_Load Error: " & ex.Message)
        End Try
    End Sub

    Private Sub frmAssetsLookup_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' This runs even when RFID is disabled. With no reader ever created, the null reference it
        ' raises is absorbed inside DisableRFIDReader.
        Call DisableRFIDReader()

        Try
            Call DisposeScanner()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The scanner object is Nothing when the device is not "Motorola", so both focus handlers do
    ''' nothing in that case.
    ''' </summary>
    Private Sub frmAssetsLookup_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If m_myScanAPI Is Nothing Then Exit Sub
        ' Re-arms a read and reattaches status events that Deactivate removed. The read handler
        ' stays attached throughout.
        m_myScanAPI.isBackground = False
        m_myScanAPI.StartRead(False)
        m_myScanAPI.AttachStatusNotify(m_myStatusNotifyHandler)
    End Sub

    Private Sub frmAssetsLookup_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        If m_myScanAPI Is Nothing Then Exit Sub
        m_myScanAPI.StopRead()
        m_myScanAPI.isBackground = True
        m_myScanAPI.DetachStatusNotify()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim strAssetNo, strRFIDNo As String

        Try
            ' DoEvents lets the wait cursor and status label paint before the blocking database
            ' call.
            Cursor.Current = Cursors.WaitCursor
            lblStatus.Visible = True
            Application.DoEvents()

            strAssetNo = txtAssetNo.Text.Trim
            strRFIDNo = txtRFIDTag.Text.Trim

            ' Both trimmed boxes are passed together, so a search can be narrowed by asset number,
            ' tag number or both.
            m_dtAsset = clsDBAsset.GetAsset(strAssetNo, strRFIDNo)

            lblTotalRecord.Text = m_dtAsset.Rows.Count.ToString

            dgItem.DataSource = m_dtAsset
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
            lblStatus.Visible = False
            Application.DoEvents()
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' Nothing is selected, or the grid is empty, so there is no row to read.
        If dgItem.CurrentRowIndex < 0 OrElse dgItem.BindingContext(dgItem.DataSource).Count = 0 Then
            Exit Sub
        End If

        Try
            ' Column 0 of the current grid row holds the asset number, taken as text.
            m_strAssetNo = dgItem.Item(dgItem.CurrentRowIndex, 0).ToString()

            If m_blnShowSelectButton = True Then
                AssetNo = m_strAssetNo
                DialogResult = Windows.Forms.DialogResult.OK
            Else
                ' The scanner and RFID reader are released before the edit dialog opens and
                ' rebuilt after it closes, whatever its result. InitialScanner creates a fresh API
                ' object each time.
                Call DisposeScanner()

                If g_blnRFIDEnableAssignTag Then
                    Call DisableRFIDReader()
                End If

                Using oForm As New frmAssetsEdit(m_strAssetNo)
                    If oForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' Re-runs the last search with the current box values so the grid shows
                        ' the edited data.
                        Call btnSearch_Click(Nothing, Nothing)
                    End If
                End Using

                Call InitialScanner()

                If g_blnRFIDEnableAssignTag Then
                    Call EnableRFIDReader()
                    Call StartReading()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnInputAssetNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputAssetNo.Click
        Using oForm As New frmInputValue("Please enter Asset No:", txtAssetNo.Text)
            If oForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtAssetNo.Text = oForm.InputValue
            End If
        End Using
    End Sub

    Private Sub btnInputRFID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputRFID.Click
        Using oForm As New frmInputValue("Please enter RFID No:", txtRFIDTag.Text)
            If oForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtRFIDTag.Text = oForm.InputValue
            End If
        End Using
    End Sub

#Region "Scanner Processing"
    ''' <summary>
    ''' Only "Motorola" builds a scanner, and any other g_strDevice leaves m_myScanAPI Nothing. If
    ''' initialization fails, no handlers are attached and m_isReaderInitiated stays False, so
    ''' DisposeScanner skips teardown.
    ''' </summary>
    Private Sub InitialScanner()
        Select Case g_strDevice
            Case "Motorola"
                m_myScanAPI = New clsMotorolaAPI
                m_isReaderInitiated = m_myScanAPI.InitReader()
                If Not m_isReaderInitiated Then
                    MessageBox.Show("The scanner has not been initialized. Please re-start applicaiton")

                    Exit Sub
                End If
                m_myStatusNotifyHandler = New EventHandler(AddressOf myReader_StatusNotify)
                m_myScanAPI.AttachStatusNotify(m_myStatusNotifyHandler)
                ' Status events are hooked before the first read is armed. The read handler is
                ' attached right after.
                m_myScanAPI.StartRead(False)

                m_myReadNotifyHandler = New EventHandler(AddressOf myReader_ReadNotify)
                m_myScanAPI.AttachReadNotify(m_myReadNotifyHandler)
        End Select
    End Sub

    Private Sub DisposeScanner()
        If m_isReaderInitiated = True Then
            Select Case g_strDevice
                Case "Motorola"
                    m_myScanAPI.DetachReadNotify()
                    m_myScanAPI.DetachStatusNotify()
                    m_myScanAPI.TermReader()
            End Select
        End If
    End Sub

    Private Sub myReader_StatusNotify(ByVal Sender As Object, ByVal e As System.EventArgs)
        If (Me.InvokeRequired) Then
            ' Re-enters this same method on the UI thread through the stored delegate, because the
            ' scanner reader is touched only from the UI thread.
            Me.Invoke(m_myStatusNotifyHandler, New Object() {Sender, e})
        Else
            'Get the current battery state
            Dim status As Symbol.Barcode.BarcodeStatus = m_myScanAPI.Reader.GetNextStatus()
            'Process the current state....
            Select Case status.State
                Case Symbol.Barcode.States.DISABLED
                    ' A DISABLED state arriving straight after BUSY means a read was cut off, so
                    ' the read is stopped and armed again.
                    If prevState = Symbol.Barcode.States.BUSY Then
                        'Stop any read in progress
                        m_myScanAPI.StopRead()
                        m_myScanAPI.StartRead(False)
                    End If
                Case Symbol.Barcode.States.CONNECTED

                Case Symbol.Barcode.States.BUSY

            End Select

            prevState = status.State
        End If
    End Sub

    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As System.EventArgs)
        If (Me.InvokeRequired) Then
            Me.Invoke(m_myReadNotifyHandler, New Object() {Sender, e})
        Else
            Dim TheReaderData As Symbol.Barcode.ReaderData = m_myScanAPI.Reader.GetNextReaderData()
            'Process the current state....
            Select Case TheReaderData.Result
                Case Symbol.Results.SUCCESS
                    ' HandleData runs the whole search synchronously before the next read is
                    ' armed.
                    HandleData(TheReaderData)
                    m_myScanAPI.StartRead(False)
                Case Symbol.Results.E_SCN_READTIMEOUT
                    m_myScanAPI.StartRead(False)
                ' Cancelled reads are not re-armed here.
                Case Symbol.Results.CANCELED

                ' Device failures and incompatible reads are recovered by a stop followed by a
                ' fresh read.
                Case Symbol.Results.E_SCN_DEVICEFAILURE
                    m_myScanAPI.StopRead()
                    m_myScanAPI.StartRead(False)
                Case Symbol.Results.E_SCN_READINCOMPATIBLE
                    m_myScanAPI.StopRead()
                    m_myScanAPI.StartRead(False)
                Case Else
                    ' Any other result shows its code and leaves the scanner unarmed.
                    Dim TempString As String = "Read Failed" + ControlChars.Lf _
                                + "Result = " + TheReaderData.Result.ToString()
                    MessageBox.Show(TempString)
            End Select

        End If
    End Sub

    Private Sub HandleContinuousData(ByVal TheReaderData As Symbol.Barcode.ReaderData)
        'Do what you want with your data here.
    End Sub

    Private Sub HandleData(ByVal TheReaderData As Symbol.Barcode.ReaderData)
        ' The scanned text replaces whatever was typed, and the search then uses it together with
        ' the current RFID box.
        txtAssetNo.Text = TheReaderData.Text
        Call btnSearch_Click(Nothing, Nothing)
    End Sub
#End Region

    Private Sub ConnectRFIDReader(ByVal blnConnect As Boolean)
        If blnConnect = True Then
            ' UInteger.Parse throws on an empty or non-numeric port. During load, that exception
            ' surfaces in the load error box.
            Dim iPort As UInteger = UInteger.Parse(g_strRFIDPort)
            m_ReaderAPI = New Symbol.RFID3.RFIDReader(g_strRFIDIPAddress, iPort, 0)

            m_ReaderAPI.Connect()
        Else
            ' The disconnect branch assumes a reader was created earlier. Callers reach it only
            ' through DisableRFIDReader, which absorbs any failure.
            m_ReaderAPI.Disconnect()
            m_ReaderAPI.Dispose()
        End If
    End Sub

    Private Sub StartReading()
        'The values as you need to set then for Inventory.
        m_TriggerInfo = New TriggerInfo()

        ' Inventory runs only while the handheld trigger is held: pressing it starts the read and
        ' releasing it stops it.
        m_TriggerInfo.StartTrigger.Type = START_TRIGGER_TYPE.START_TRIGGER_TYPE_HANDHELD
        m_TriggerInfo.StartTrigger.Handheld.HandheldEvent = HANDHELD_TRIGGER_EVENT_TYPE.HANDHELD_TRIGGER_PRESSED

        m_TriggerInfo.StopTrigger.Type = STOP_TRIGGER_TYPE.STOP_TRIGGER_TYPE_HANDHELD_WITH_TIMEOUT
        m_TriggerInfo.StopTrigger.Handheld.Timeout = 0
        m_TriggerInfo.StopTrigger.Handheld.HandheldEvent = HANDHELD_TRIGGER_EVENT_TYPE.HANDHELD_TRIGGER_RELEASED

        Dim pAnt1Config As Symbol.RFID3.Antennas.Config = m_ReaderAPI.Config.Antennas(1).GetConfig()
        Dim pAnt2Config As Symbol.RFID3.Antennas.Config = m_ReaderAPI.Config.Antennas(2).GetConfig()

        ' CUShort throws OverflowException if the global index is outside 0 to 65535.
        pAnt1Config.TransmitPowerIndex = CUShort(g_intRFIDTransmitPowerIndex)
        pAnt1Config.ReceiveSensitivityIndex = 0
        pAnt2Config.TransmitPowerIndex = CUShort(g_intRFIDTransmitPowerIndex)

        m_ReaderAPI.Config.Antennas(1).SetConfig(pAnt1Config)
        m_ReaderAPI.Config.Antennas(2).SetConfig(pAnt2Config)

        'Events.ReadNotify delegate is not called for each read tag and requires UI thread to update when called.
        m_ReaderAPI.Events.AttachTagDataWithReadEvent = False
        ' Removing the handler before adding it keeps a single handler, since StartReading runs
        ' again after every tag read and after each edit.
        RemoveHandler m_ReaderAPI.Events.ReadNotify, AddressOf Events_ReadNotify
        AddHandler m_ReaderAPI.Events.ReadNotify, AddressOf Events_ReadNotify

        'Following events are to be notified while Inventory/Locationing.
        m_ReaderAPI.Events.NotifyBufferFullWarningEvent = True
        m_ReaderAPI.Events.NotifyBufferFullEvent = True
        m_ReaderAPI.Events.NotifyReaderDisconnectEvent = True
        m_ReaderAPI.Events.NotifyAccessStartEvent = True
        m_ReaderAPI.Events.NotifyAccessStopEvent = True
        m_ReaderAPI.Events.NotifyInventoryStartEvent = True
        m_ReaderAPI.Events.NotifyInventoryStopEvent = True
        m_ReaderAPI.Events.NotifyReaderExceptionEvent = True

        ' Events_ReadNotify marshals through this delegate to reach MyUpdateRead on the UI thread.
        m_UpdateReadHandler = New UpdateRead(AddressOf MyUpdateRead)

        ' Started reading my tags.
        m_ReaderAPI.Actions.Inventory.Perform(Nothing, m_TriggerInfo, Nothing)
    End Sub

    Private Sub StopReading()
        Try
            ' Stop the reader.
            m_ReaderAPI.Actions.Inventory.Stop()
        Catch ex As System.Exception
            'this error is expected when the stop command is aborted by the reader being disconnnected
        End Try
    End Sub

    ''' <summary>
    ''' Matches MyUpdateRead so that Control.Invoke can call it with one argument.
    ''' </summary>
    Private Delegate Sub UpdateRead(ByVal eventData As Symbol.RFID3.Events.ReadEventData)

    Private Sub MyUpdateRead(ByVal eventData As Symbol.RFID3.Events.ReadEventData)
        Try
            ' Pulls up to 1000 buffered tags. The event data argument is not used.
            Dim tagDataArray As TagData() = m_ReaderAPI.Actions.GetReadTags(1000)

            If tagDataArray.Length > 0 Then
                Dim tagItem As TagData
                For Each tagItem In tagDataArray
                    ' Tags equal to the configured ignore ID are skipped, so a read containing
                    ' only those tags changes nothing.
                    If tagItem.TagID = g_strRFIDIgnoreTag Then
                        'Do nothing
                    Else
                        Dim strTagID As String = tagItem.TagID
                        ' Inventory is stopped before any write or search takes place.
                        Call StopReading()

                        If strTagID = g_strRFIDDefaultTag Then
                            ' "E" plus 17 timestamp digits plus six zeros gives 24 hex characters,
                            ' which WriteRFIDTag packs into 12 bytes.
                            Dim strNewTagID As String = "E" & Date.Now.ToString("yyyyMMddHHmmssfff000000")
                            ' A failed write throws, so the new ID shows only once the tag
                            ' holds it.
                            Call WriteRFIDTag(strTagID, strNewTagID)

                            txtRFIDTag.Text = strNewTagID
                        Else
                            txtRFIDTag.Text = strTagID
                        End If

                        ' The beep plays only after the tag box is filled and, for a default tag,
                        ' after the write has succeeded.
                        Call EmitSuccess()
                        Call btnSearch_Click(Nothing, Nothing)
                        ' Only the first tag that is not ignored is used per read event.
                        Exit For
                    End If
                Next
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "Error")
        Finally
            ' Stopped first, as a read of only ignored tags left the inventory running.
            StopReading()
            StartReading()
        End Try
    End Sub

    Private Sub Events_ReadNotify(ByVal sender As Object, ByVal args As Symbol.RFID3.Events.ReadEventArgs)
        ' Invoke blocks the reader's event thread until the UI thread has finished MyUpdateRead,
        ' including any write and search.
        Invoke(m_UpdateReadHandler, New Object() {Nothing})
    End Sub

    ' Propagate notifications to user
    Friend Sub NotifyUser(ByVal notificationMessage As String, ByVal notificationSource As String)
        MessageBox.Show(notificationMessage, notificationSource)
    End Sub

    Public Sub EmitSuccess()
        ' The player is created once, on the first success, and then reused.
        If m_spSuccess Is Nothing Then
            ' Success.wav is looked up in the folder of the executing assembly's first module, not
            ' the working directory.
            m_spSuccess = New SoundPlayer(Path.Combine(Path.GetDirectoryName(Assembly.GetExecutingAssembly().GetModules()(0).FullyQualifiedName), "Success.wav"))
        End If
        m_spSuccess.Play()
    End Sub

    Private m_SelectedTagID As String = ""
    Private m_WriteParams As Symbol.RFID3.TagAccess.WriteAccessParams
    Private Sub WriteRFIDTag(ByVal strCurrentRFID As String, ByVal strNewRFID As String)
        ' Kept in a field because startAccessCallback reads the same target tag and parameters.
        m_SelectedTagID = strCurrentRFID

        Dim opCommand As ACCESS_OPERATION_CODE = ACCESS_OPERATION_CODE.ACCESS_OPERATION_WRITE

        m_WriteParams = New Symbol.RFID3.TagAccess.WriteAccessParams

        m_WriteParams.AccessPassword = UInteger.Parse(0, System.Globalization.NumberStyles.HexNumber)
        m_WriteParams.MemoryBank = MEMORY_BANK.MEMORY_BANK_EPC
        ' Offset 4 passes over the first four bytes of the EPC bank. The 12 bytes written form 96
        ' bits of the EPC.
        m_WriteParams.ByteOffset = 4
        m_WriteParams.WriteDataLength = 12

        Dim WriteDataBytes(m_WriteParams.WriteDataLength - 1) As Byte
        Dim i As Integer
        ' i takes the values 0, 2, … 10, and each pass packs two bytes. For example, i=0 parses
        ' characters 0–1 and 2–3, and i=10 parses characters 20–21 and 22–23. The new ID therefore
        ' needs at least 24 hex characters, or Substring or Byte.Parse throws.
        For i = 0 To m_WriteParams.WriteDataLength - 1 Step 2
            WriteDataBytes(i) = Byte.Parse(strNewRFID.Substring(i * 2, 2), System.Globalization.NumberStyles.HexNumber)
            WriteDataBytes(i + 1) = Byte.Parse(strNewRFID.Substring((i + 1) * 2, 2), System.Globalization.NumberStyles.HexNumber)
        Next i

        m_WriteParams.WriteData = WriteDataBytes
        ' Written here and not on a pool thread, so that a failure throws before the new ID shows.
        m_ReaderAPI.Actions.TagAccess.WriteWait(m_SelectedTagID, m_WriteParams, Nothing)
    End Sub

    Friend Sub RunAccessOps(ByVal opCommand As ACCESS_OPERATION_CODE)
        ' Runs the access on a pool thread with the operation code boxed as Object. It uses the
        ' m_SelectedTagID and m_WriteParams fields, so WriteRFIDTag must have filled them first.
        System.Threading.ThreadPool.QueueUserWorkItem(New Threading.WaitCallback(AddressOf startAccessCallback), opCommand)
    End Sub

    Private Sub startAccessCallback(ByVal opCommand As Object)
        'call the read and write methods - catch any Invalid Usage Exceptions 
        Try
            ' Only the write code does anything, and every other code returns at once.
            Select Case CType(opCommand, ACCESS_OPERATION_CODE)
                Case ACCESS_OPERATION_CODE.ACCESS_OPERATION_WRITE
                    m_ReaderAPI.Actions.TagAccess.WriteWait(m_SelectedTagID, m_WriteParams, Nothing)
                Case Else : Exit Sub
            End Select
        Catch ex As Symbol.RFID3.InvalidUsageException
            MessageBox.Show(ex.Info, "Error")
        Catch r As Symbol.RFID3.OperationFailureException
            ' When the vendor message is the literal "None", the status description is shown
            ' instead.
            MessageBox.Show(CStr(IIf(r.VendorMessage = "None", r.StatusDescription, r.VendorMessage)), "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Connection errors are swallowed here. A failed reconnect after an edit therefore surfaces
    ''' only when StartReading uses the reader, through btnSelect_Click's message box.
    ''' </summary>
    Private Sub EnableRFIDReader()
        Try
            Call ConnectRFIDReader(True)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Disconnects and disposes the reader, ignoring any error, which also covers closing when no
    ''' reader was ever created.
    ''' </summary>
    Private Sub DisableRFIDReader()
        Try
            Call ConnectRFIDReader(False)
        Catch ex As Exception

        End Try
    End Sub

End Class
