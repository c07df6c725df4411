' Shows and saves one asset record, with optional RFID tag capture from a networked reader. On
' load, the status and work-area lists are bound before the asset row, so that its stored values
' can select the matching entries. If tag assignment is enabled, the form connects the reader and
' starts a trigger-driven inventory. Each read notification is marshalled to the UI thread, which
' takes the first tag that is not ignored, fills the RFID box (rewriting a default tag with a
' time-based number) and restarts reading. Save updates the database and appends a CSV line, and
' closing disconnects the reader.
Imports Symbol.RFID3
Imports Symbol.RFID3.TagAccess

Public Class frmAssetsEdit

    ''' <summary>
    ''' Key of the asset being edited, set by the constructor and used by LoadAsset and
    ''' btnSave_Click.
    ''' </summary>
    Private m_strAssetNo As String
    'RFID
    Dim m_ReaderAPI As RFIDReader
    ''' <summary>
    ''' Rebuilt on every StartReading call and passed to Inventory.Perform.
    ''' </summary>
    Dim m_TriggerInfo As TriggerInfo = Nothing
    Private Delegate Sub UpdateRead(ByVal eventData As Symbol.RFID3.Events.ReadEventData)
    ''' <summary>
    ''' Recreated in StartReading; Events_ReadNotify invokes it on the UI thread.
    ''' </summary>
    Dim m_UpdateReadHandler As UpdateRead = Nothing
    ''' <summary>
    ''' Created lazily by the first EmitSuccess call and reused afterwards.
    ''' </summary>
    Dim m_spSuccess As System.Media.SoundPlayer
    ''' <summary>
    ''' Filled by WriteRFIDTag and reused by startAccessCallback, so a queued write needs an earlier
    ''' WriteRFIDTag call.
    ''' </summary>
    Private m_WriteParams As WriteAccessParams
    Private m_SelectedTagID As String = ""

    Private Sub LoadAsset()
        Dim dtTable As DataTable
        Dim drRow As DataRow
        Dim strValue As String
        ' If no row comes back, every control keeps its default content.
        dtTable = clsDBAsset.GetAsset(m_strAssetNo)
        If dtTable.Rows.Count > 0 Then
            drRow = dtTable.Rows(0)
            ' Appending "" turns a DBNull column into an empty string, so the Trim below never
            ' sees a null.
            strValue = drRow.Item("WorkAreaNo") & ""
            If strValue.Trim.Length > 0 Then
                ' A stored "5" becomes "05" before it is used as cboWorkArea's SelectedValue; a
                ' blank value stays blank and is not padded.
                strValue = strValue.PadLeft(2, "0"c)
            End If
            lblAssetNo.Text = m_strAssetNo
            lblAssetShortDesc.Text = drRow.Item("AssetShortDescription") & ""
            lblAssetLongDesc.Text = drRow.Item("AssetLongDescription") & ""
            cboStatus.SelectedValue = drRow.Item("AssetStatusNo") & ""
            cboWorkArea.SelectedValue = strValue
            txtLocation.Text = drRow.Item("AssetLocationNo") & ""
            txtParentAssetNo.Text = drRow.Item("ParentAssetNo") & ""
            txtCommissionDate.Text = drRow.Item("CommissionDate") & ""
            txtDecommissionDate.Text = drRow.Item("DecommissionDate") & ""
            txtRFIDNo.Text = drRow.Item("RFIDNo") & ""
            drRow = Nothing
        End If
        dtTable = Nothing
    End Sub

    Private Sub LoadWorkArea()
        Dim dtTable As DataTable

        dtTable = clsDBAsset.GetAssetWorkArea
        ' Must run before LoadAsset, or setting SelectedValue there has no items to match.
        cboWorkArea.DataSource = dtTable
        cboWorkArea.DisplayMember = "Description"
        cboWorkArea.ValueMember = "WorkAreaNo"

    End Sub

    Private Sub LoadAssetStatus()
        Dim dtTable As DataTable

        dtTable = clsDBAsset.GetAssetStatus
        cboStatus.DataSource = dtTable
        cboStatus.DisplayMember = "Description"
        cboStatus.ValueMember = "AssetStatusNo"
    End Sub

#Region "RFID Method"

    'Initialize RFID
    Private Sub ConnectRFIDReader(ByVal blnConnect As Boolean)
        If blnConnect Then
            ' Create the Reader object 
            Dim iPort As UInt32

            ' A non-numeric port throws here; the caller's Try catches it, so no reader is
            ' created.
            iPort = UInt32.Parse(g_strRFIDPort)
            m_ReaderAPI = New RFIDReader(g_strRFIDIPAddress, iPort, 0)

            ' Connect to the reader
            m_ReaderAPI.Connect()
        Else
            ' When no reader was ever created, this throws; DisableRFIDReader swallows the
            ' exception.
            m_ReaderAPI.Disconnect()
            m_ReaderAPI.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Needs a connected m_ReaderAPI. Inventory begins on trigger press and ends on release.
    ''' </summary>
    Private Sub StartReading()
        ' Create a Trigger Info 
        m_TriggerInfo = New TriggerInfo()
        ' Set Trigger Start type to Press
        m_TriggerInfo.StartTrigger.Type = START_TRIGGER_TYPE.START_TRIGGER_TYPE_HANDHELD
        m_TriggerInfo.StartTrigger.Handheld.HandheldEvent = HANDHELD_TRIGGER_EVENT_TYPE.HANDHELD_TRIGGER_PRESSED
        ' Stop Trigger type to No Timeout (Release ends inventory)
        m_TriggerInfo.StopTrigger.Type = STOP_TRIGGER_TYPE.STOP_TRIGGER_TYPE_HANDHELD_WITH_TIMEOUT
        m_TriggerInfo.StopTrigger.Handheld.Timeout = 0 'tag_trigger_in_tenths_of_sec
        m_TriggerInfo.StopTrigger.Handheld.HandheldEvent = HANDHELD_TRIGGER_EVENT_TYPE.HANDHELD_TRIGGER_RELEASED

        'Set Dynamic POWER Range
        Dim powTransmit1 As Symbol.RFID3.Antennas.Config = m_ReaderAPI.Config.Antennas.Item(1).GetConfig()
        Dim powTransmit2 As Symbol.RFID3.Antennas.Config = m_ReaderAPI.Config.Antennas.Item(2).GetConfig()
        powTransmit1.TransmitPowerIndex = g_intRFIDTransmitPowerIndex
        powTransmit1.ReceiveSensitivityIndex = 0
        powTransmit2.TransmitPowerIndex = g_intRFIDTransmitPowerIndex
        m_ReaderAPI.Config.Antennas.Item(1).SetConfig(powTransmit1)
        m_ReaderAPI.Config.Antennas.Item(2).SetConfig(powTransmit2)

        ' With tag data left off the event, MyUpdateRead must pull the tags itself through
        ' GetReadTags.
        m_ReaderAPI.Events.AttachTagDataWithReadEvent = False

        ' Specify the event type (Reads only) 
        RemoveHandler m_ReaderAPI.Events.ReadNotify, AddressOf Me.Events_ReadNotify
        AddHandler m_ReaderAPI.Events.ReadNotify, AddressOf Me.Events_ReadNotify

        'Enable Various Events
        'ReadNotify events are always reported by default and do not have to be enabled using this property.
        'NotifyStatusEvent can be enabled regardless of the TriggerMode setting;
        'all other events cannot be reported if the TriggerMode parameter is set to "handheld.
        m_ReaderAPI.Events.NotifyBufferFullWarningEvent = True
        m_ReaderAPI.Events.NotifyBufferFullEvent = True
        m_ReaderAPI.Events.NotifyReaderDisconnectEvent = True
        m_ReaderAPI.Events.NotifyAccessStartEvent = True
        m_ReaderAPI.Events.NotifyAccessStopEvent = True
        m_ReaderAPI.Events.NotifyInventoryStartEvent = True
        m_ReaderAPI.Events.NotifyInventoryStopEvent = True
        m_ReaderAPI.Events.NotifyReaderExceptionEvent = True

        ' Specify the delegate method for the read handler
        m_UpdateReadHandler = New UpdateRead(AddressOf MyUpdateRead)

        ' Returns at once; reads are then reported through ReadNotify while the trigger is held.
        m_ReaderAPI.Actions.Inventory.Perform(Nothing, m_TriggerInfo, Nothing)
    End Sub

    ''' <summary>
    ''' Exceptions are swallowed, so this can be called when no inventory is running or no reader
    ''' exists.
    ''' </summary>
    Private Sub StopReading()
        Try
            m_ReaderAPI.Actions.Inventory.Stop()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. eventData is always Nothing here, because Events_ReadNotify passes
    ''' Nothing; the tags come from GetReadTags, up to 1000 per call.
    ''' </summary>
    Private Sub MyUpdateRead(ByVal eventData As Symbol.RFID3.Events.ReadEventData)
        Try
            Dim tagArray() As TagData
            Dim tagItem As TagData
            Dim strTagID, strNewRFID As String

            Try

                tagArray = m_ReaderAPI.Actions.GetReadTags(1000)
                If tagArray.Length > 0 Then
                    For Each tagItem In tagArray
                        ' Only the first tag that differs from the ignore tag is used; the Exit
                        ' For below drops the rest of the batch.
                        If tagItem.TagID <> g_strRFIDIgnoreTag Then
                            strTagID = tagItem.TagID
                            StopReading()
                            ' A tag still carrying the default ID gets a new ID written before it
                            ' is shown. If the write throws, the text box keeps its old value and
                            ' the Catch shows the error.
                            If strTagID = g_strRFIDDefaultTag Then
                                ' "E" plus 17 timestamp digits and six zeros gives 24 characters,
                                ' all valid hex, which WriteRFIDTag packs into 12 bytes.
                                strNewRFID = "E" & DateTime.Now.ToString("yyyyMMddHHmmssfff000000")
                                WriteRFIDTag(strTagID, strNewRFID)
                                txtRFIDNo.Text = strNewRFID
                            Else
                                txtRFIDNo.Text = strTagID
                            End If
                            EmitSuccess()
                            'For first read assume correct
                            Exit For
                        End If
                    Next
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error")
            End Try
        Finally
            ' Stopped first, as a read of only the ignore tag left the inventory running.
            StopReading()
            ' Runs even after an error, so the form keeps listening for the next trigger press.
            StartReading()
        End Try

    End Sub

    Private Sub Events_ReadNotify(ByVal sender As Object, ByVal args As Symbol.RFID3.Events.ReadEventArgs)
        ' Invoke is synchronous, so the reader's event thread waits until MyUpdateRead has
        ' finished on the UI thread.
        Me.Invoke(m_UpdateReadHandler, New Object() {Nothing})
    End Sub

    Friend Sub NotifyUser(ByVal notificationMessage As String, ByVal notificationSource As String)
        MessageBox.Show(notificationMessage, notificationSource)
    End Sub

    Public Sub EmitSuccess()
        ' Set the file name for success tone
        If m_spSuccess Is Nothing Then
            ' Resolves Success.wav in the folder of the executing assembly's first module.
            m_spSuccess = New System.Media.SoundPlayer(IO.Path.Combine(IO.Path.GetDirectoryName( _
                                                                       System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName), "Success.wav"))
        End If

        m_spSuccess.Play()
    End Sub

    ''' <summary>
    ''' Overwrites only the tag whose current ID is strCurrentRFID, and blocks until WriteWait
    ''' returns. It also stores the ID and parameters in fields for RunAccessOps.
    ''' </summary>
    Private Sub WriteRFIDTag(ByVal strCurrentRFID As String, ByVal strNewRFID As String)
        'Link Data
        m_SelectedTagID = strCurrentRFID
        'Define Link Type
        m_WriteParams = New WriteAccessParams
        ' Define Password
        m_WriteParams.AccessPassword = UInteger.Parse(0, System.Globalization.NumberStyles.HexNumber)
        m_WriteParams.MemoryBank = MEMORY_BANK.MEMORY_BANK_EPC
        m_WriteParams.ByteOffset = 4        '2 Preamble Byte and 2 blank Byte
        m_WriteParams.WriteDataLength = 12  '12 Bytes of Data Length
        Dim i As Integer
        ' VB array bounds are inclusive, so this gives indexes 0 to 11, 12 bytes.
        Dim arrayData(m_WriteParams.WriteDataLength - 1) As Byte
        ' Each pass fills two bytes, and byte k takes hex characters 2k and 2k+1. At i = 10 it
        ' reads offsets 20 and 22, the last two pairs of a 24-character ID. A shorter string
        ' throws ArgumentOutOfRangeException, and a non-hex character throws FormatException.
        For i = 0 To m_WriteParams.WriteDataLength - 1 Step 2
            arrayData(i) = Byte.Parse(strNewRFID.Substring(i * 2, 2), System.Globalization.NumberStyles.HexNumber)
            arrayData(i + 1) = Byte.Parse(strNewRFID.Substring((i + 1) * 2, 2), System.Globalization.NumberStyles.HexNumber)
        Next
        m_WriteParams.WriteData = arrayData
        ' Do the write here, so that a failure throws before the caller shows the new number.
        m_ReaderAPI.Actions.TagAccess.WriteWait(m_SelectedTagID, m_WriteParams, Nothing)
    End Sub

    ''' <summary>
    ''' Returns before the write happens; its failure shows only in a message box.
    ''' </summary>
    Friend Sub RunAccessOps(ByVal opCommand As ACCESS_OPERATION_CODE)

        ' create our delegate on a thread from the threadpool
        ' this function will return immediatly, and the threadfunction won't block
        ' the calling thread. Passing the command type as the state object
        Threading.ThreadPool.QueueUserWorkItem(New Threading.WaitCallback( _
            AddressOf Me.startAccessCallback), opCommand)
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread. Codes other than write fall through and do nothing.
    ''' </summary>
    Private Sub startAccessCallback(ByVal opCommand As Object)

        ' opCommand contains the command type. Do the right thing based on value. We could go generic here and 
        ' just pass the delegates as a state object so we don't have to do this switch

        Try
            Select Case CType(opCommand, ACCESS_OPERATION_CODE)
                Case ACCESS_OPERATION_CODE.ACCESS_OPERATION_WRITE
                    '' We have to call WriteWait on synchronously here on this thread. 
                    m_ReaderAPI.Actions.TagAccess.WriteWait(m_SelectedTagID, m_WriteParams, Nothing)
            End Select
        Catch ex As InvalidUsageException
            ' Errors are shown from the pool thread. Any other exception type is not caught here.
            MessageBox.Show(ex.Info, "Error")
        Catch ex As OperationFailureException
            ' Shows StatusDescription when the reader reports VendorMessage "None", and the vendor
            ' text otherwise.
            MessageBox.Show(CStr(IIf(ex.VendorMessage = "None", ex.StatusDescription, ex.VendorMessage)), "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Connection failures are swallowed, leaving m_ReaderAPI either Nothing or unconnected.
    ''' </summary>
    Private Sub EnableRFIDReader()
        Try
            ConnectRFIDReader(True)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DisableRFIDReader()
        Try
            ConnectRFIDReader(False)

        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist; the asset key is only read later,
    ''' in the Load handler.
    ''' </summary>
    Public Sub New(ByVal strAssetNo As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.m_strAssetNo = strAssetNo

    End Sub

    Private Sub frmAssetsEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Both lookups are bound before LoadAsset for the SelectedValue matching. If any step
            ' throws, the reader is never connected, because everything shares one Try.
            LoadAssetStatus()
            LoadWorkArea()
            LoadAsset()
            txtLocation.Focus()
            ' If ConnectRFIDReader throws, StartReading is skipped and only the error message
            ' appears.
            If g_blnRFIDEnableAssignTag Then
                ConnectRFIDReader(True)
                StartReading()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try

    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting DialogResult closes a modal form, which raises Closing and releases the reader.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub pbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Try
            Dim strAssetStatusNo, strWorkAreaNo, strLocationNo, strRFIDNo As String
            Dim strParentAssetNo As String

            ' CStr of a missing selection yields Nothing, which is passed to UpdateAsset as is.
            strAssetStatusNo = CStr(cboStatus.SelectedValue)
            strWorkAreaNo = CStr(cboWorkArea.SelectedValue)
            strLocationNo = txtLocation.Text
            strParentAssetNo = txtParentAssetNo.Text
            ' Only the RFID number is trimmed; the location and parent values are saved exactly as
            ' typed.
            strRFIDNo = txtRFIDNo.Text.Trim()

            clsDBAsset.UpdateAsset(m_strAssetNo, strAssetStatusNo, strWorkAreaNo, strLocationNo, strParentAssetNo, strRFIDNo)

            'Export in CSV for future easy for exporting
            Dim sbCSV As New System.Text.StringBuilder
            Dim strLineItem As String
            strLineItem = ""
            ' Fields are joined with commas without quoting, in the same order as the UpdateAsset
            ' arguments.
            strLineItem &= m_strAssetNo & ","
            strLineItem &= strAssetStatusNo & ","
            strLineItem &= strWorkAreaNo & ","
            strLineItem &= strLocationNo & ","
            strLineItem &= strParentAssetNo & ","
            strLineItem &= strRFIDNo
            sbCSV.AppendLine(strLineItem)
            ' A failed CSV write is ignored, so the save is still reported as successful once the
            ' database update has passed.
            Try
                Dim strFileName As String
                strFileName = g_strDeviceAssetDir & "\AssetEdit.csv"
                clsMethods.CreateCSVFileUNCPath(sbCSV.ToString, strFileName, True)
            Catch ex As Exception

            End Try

            MessageBox.Show("Saved Successfully!", "Information")
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show((ex.Message), "Error")
        End Try

    End Sub

    Private Sub btnCreateNewRFID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateNewRFID.Click
        Try
            Dim strMsg, strNewRFID As String

            Try
                ' Stopped so that a trigger read cannot change txtRFIDNo while the dialogs are
                ' open.
                StopReading()
                strMsg = "You only create new RFID when you have multiple tags have same RFID number." & ControlChars.CrLf & ControlChars.CrLf
                strMsg = strMsg & "Are you sure you want to continue?"
                If MessageBox.Show(strMsg, "Creating new RFID number...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    MessageBox.Show("Please point the handheld close to the RFID tag without pressing the trigger then click OK.", "Creating new RFID number...", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                    strNewRFID = "E" & DateTime.Now.ToString("yyyyMMddHHmmssfff000000")
                    ' The text box must already hold the ID of the tag in range, since WriteWait
                    ' targets that ID. The box changes only after the write returns.
                    WriteRFIDTag(txtRFIDNo.Text, strNewRFID)
                    txtRFIDNo.Text = strNewRFID
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error")
            End Try
        Finally
            ' A reader that never connected has no reading to restart.
            Try
                StartReading()
            Catch ex As Exception
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Disconnects and disposes the reader; any error, including when no reader was created, is
    ''' swallowed.
    ''' </summary>
    Private Sub frmAssetsEdit_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        DisableRFIDReader()
    End Sub

    Private Sub btnInputLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputLocation.Click
        ' Using disposes the picker after it closes, and the location is copied only when it
        ' returns OK.
        Using frmNew As New frmAssetsLocation(True)
            If frmNew.ShowDialog = DialogResult.OK Then
                'Link Data
                txtLocation.Text = CStr(frmNew.AssetLocationNo)
            End If
        End Using
    End Sub

    Private Sub btnInputParentAssetNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputParentAssetNo.Click
        ' The parent number is copied only on OK, and the lookup form is disposed either way.
        Using frmNew As New frmAssetsLookup(True)
            If frmNew.ShowDialog = DialogResult.OK Then
                'Link Data
                txtParentAssetNo.Text = CStr(frmNew.AssetNo)
            End If
        End Using
    End Sub
End Class
