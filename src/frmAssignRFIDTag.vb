' Runs a tag-assignment screen for a networked handheld RFID reader. Load connects the reader and
' starts an inventory that runs while the trigger is held. Each read event is passed to the UI
' thread through Invoke, where MyUpdateRead shows the first tag that differs from the ignore tag.
' A tag still carrying the default ID first gets a new timestamp-based ID written to it. The shown
' ID is then looked up in the database so its description can be viewed, edited and saved, and all
' tags can be exported to a CSV file. The reader is created in Load and released in Closing, so
' every other reader call relies on the connection made in Load.
Imports System.IO
Imports System.Media

Imports Symbol.RFID3

Public Class frmAssignRFIDTag

#Region "Variables"
    ''' <summary>
    ''' Set by ConnectRFIDReader(True) during Load; if that throws, the field stays Nothing and each
    ''' later reader call fails inside its caller's Try.
    ''' </summary>
    Dim m_ReaderAPI As Symbol.RFID3.RFIDReader
    Dim m_TriggerInfo As Symbol.RFID3.TriggerInfo = Nothing
    ''' <summary>
    ''' Assigned in StartReading before Perform starts the inventory, so Events_ReadNotify has a
    ''' delegate to invoke once reads arrive.
    ''' </summary>
    Dim m_UpdateReadHandler As UpdateRead = Nothing
    Dim m_spSuccess As SoundPlayer
    Dim m_WriteParams As Symbol.RFID3.TagAccess.WriteAccessParams
    ''' <summary>
    ''' Holds the last target ID; startAccessCallback reuses it together with m_WriteParams to
    ''' repeat the same write.
    ''' </summary>
    Dim m_SelectedTagID As String = ""
#End Region

#Region "Functions"

    ''' <summary>
    ''' True parses the port and connects to the configured address; a non-numeric port makes
    ''' UInt32.Parse throw before any reader is built. False disconnects and disposes the current
    ''' reader.
    ''' </summary>
    Private Sub ConnectRFIDReader(ByVal blnConnect As Boolean)
        If blnConnect = True Then
            Dim uHostPortToUse As UInt32 = UInt32.Parse(g_strRFIDPort)
            m_ReaderAPI = New Symbol.RFID3.RFIDReader(g_strRFIDIPAddress, uHostPortToUse, 0)
            m_ReaderAPI.Connect()
        Else
            m_ReaderAPI.Disconnect()
            m_ReaderAPI.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Inventory starts on trigger press and stops on release, with a timeout of 0. Both antennas
    ''' get the configured transmit power index, and only antenna 1 has its receive sensitivity
    ''' index set to 0.
    ''' </summary>
    Private Sub StartReading()
        m_TriggerInfo = New Symbol.RFID3.TriggerInfo
        m_TriggerInfo.StartTrigger.Type = START_TRIGGER_TYPE.START_TRIGGER_TYPE_HANDHELD
        m_TriggerInfo.StartTrigger.Handheld.HandheldEvent = HANDHELD_TRIGGER_EVENT_TYPE.HANDHELD_TRIGGER_PRESSED
        m_TriggerInfo.StopTrigger.Type = STOP_TRIGGER_TYPE.STOP_TRIGGER_TYPE_HANDHELD_WITH_TIMEOUT
        m_TriggerInfo.StopTrigger.Handheld.Timeout = 0
        m_TriggerInfo.StopTrigger.Handheld.HandheldEvent = HANDHELD_TRIGGER_EVENT_TYPE.HANDHELD_TRIGGER_RELEASED

        Dim objAntConfig As Symbol.RFID3.Antennas.Config
        Dim objAntConfig2 As Symbol.RFID3.Antennas.Config

        objAntConfig = m_ReaderAPI.Config.Antennas(1).GetConfig()
        objAntConfig2 = m_ReaderAPI.Config.Antennas(2).GetConfig()

        objAntConfig.TransmitPowerIndex = g_intRFIDTransmitPowerIndex
        objAntConfig.ReceiveSensitivityIndex = 0
        objAntConfig2.TransmitPowerIndex = g_intRFIDTransmitPowerIndex

        m_ReaderAPI.Config.Antennas(1).SetConfig(objAntConfig)
        m_ReaderAPI.Config.Antennas(2).SetConfig(objAntConfig2)

        ' With tag data left off the event, MyUpdateRead pulls the tags itself through
        ' GetReadTags.
        m_ReaderAPI.Events.AttachTagDataWithReadEvent = False

        ' MyUpdateRead calls StartReading after every read batch; removing first keeps a single
        ' subscription, where adding alone would run the handler once more for each restart.
        RemoveHandler m_ReaderAPI.Events.ReadNotify, AddressOf Me.Events_ReadNotify
        AddHandler m_ReaderAPI.Events.ReadNotify, AddressOf Me.Events_ReadNotify

        ' Enable required events
        m_ReaderAPI.Events.NotifyBufferFullWarningEvent = True
        m_ReaderAPI.Events.NotifyBufferFullEvent = True
        m_ReaderAPI.Events.NotifyReaderDisconnectEvent = True
        m_ReaderAPI.Events.NotifyAccessStartEvent = True
        m_ReaderAPI.Events.NotifyAccessStopEvent = True
        m_ReaderAPI.Events.NotifyInventoryStartEvent = True
        m_ReaderAPI.Events.NotifyInventoryStopEvent = True
        m_ReaderAPI.Events.NotifyReaderExceptionEvent = True

        m_UpdateReadHandler = New UpdateRead(AddressOf MyUpdateRead)
        m_ReaderAPI.Actions.Inventory.Perform(Nothing, m_TriggerInfo, Nothing)
    End Sub

    ''' <summary>
    ''' Stop errors are swallowed, so this can run when no inventory is active, as happens with the
    ''' extra StopReading in MyUpdateRead's Finally block.
    ''' </summary>
    Private Sub StopReading()
        Try
            m_ReaderAPI.Actions.Inventory.Stop()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and handles at most one tag per batch, the first whose ID is not the
    ''' ignore tag. A default-ID tag gets a new ID of "E", 17 timestamp digits (yyyyMMddHHmmssfff)
    ''' and six literal zeros, 24 characters in all, matching the 12 bytes WriteRFIDTag writes. Any
    ''' other ID is shown unchanged. After the beep, the ID is looked up.
    ''' </summary>
    Private Sub MyUpdateRead(ByVal eventData As Symbol.RFID3.Events.ReadEventData)
        Try
            Dim tagData As Symbol.RFID3.TagData()
            Try
                tagData = m_ReaderAPI.Actions.GetReadTags(1000)
                If tagData.Length > 0 Then
                    Dim tagRead As Symbol.RFID3.TagData
                    For Each tagRead In tagData
                        If tagRead.TagID <> g_strRFIDIgnoreTag Then
                            Dim strRFIDTag As String = tagRead.TagID
                            ' Halts the inventory before WriteRFIDTag accesses the tag; the
                            ' Finally block starts it again.
                            StopReading()
                            If strRFIDTag = g_strRFIDDefaultTag Then
                                Dim strNewRFIDTag As String = "E" & DateTime.Now.ToString("yyyyMMddHHmmssfff000000")
                                WriteRFIDTag(strRFIDTag, strNewRFIDTag)
                                txtRFIDTag.Text = strNewRFIDTag
                            Else
                                txtRFIDTag.Text = strRFIDTag
                            End If
                            EmitSuccess()
                            ' Reuses the search path so the description of the shown ID is loaded
                            ' at once.
                            btnSearchTagID_Click(Nothing, Nothing)
                            Exit For
                        End If
                    Next
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error")
            End Try
        Finally
            ' Stopped first, as a read of only the ignored tag left the inventory running.
            StopReading()
            StartReading()
        End Try
    End Sub

    Private Delegate Sub UpdateRead(ByVal eventData As Symbol.RFID3.Events.ReadEventData)

    Private Sub Events_ReadNotify(ByVal sender As Object, _
                  ByVal args As Symbol.RFID3.Events.ReadEventArgs)
        ' Invoke runs MyUpdateRead on the form's thread and blocks the event thread until it
        ' returns; the event args are dropped and Nothing is passed instead.
        Invoke(m_UpdateReadHandler, (New Object(0) {Nothing}))
    End Sub

    Friend Sub NotifyUser(ByVal notificationMessage As String, _
                           ByVal notificationSource As String)
        MessageBox.Show(notificationMessage, notificationSource)
    End Sub

    ''' <summary>
    ''' The player is built once from Success.wav in the folder of the executing assembly's first
    ''' module and then reused on later calls.
    ''' </summary>
    Public Sub EmitSuccess()
        If (m_spSuccess Is Nothing) Then
            m_spSuccess = _
                New SoundPlayer( _
                    Path.Combine( _
                        Path.GetDirectoryName( _
                             System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName), _
                             "Success.wav"))
        End If

        m_spSuccess.Play()
    End Sub

    ''' <summary>
    ''' Writes 12 bytes at byte offset 4 of the EPC bank of the tag whose ID is strCurrentRFID. The
    ''' bytes come from the first 24 characters of strNewRFID read as hex pairs, so a shorter or
    ''' non-hex string throws in Substring or Byte.Parse before anything is written.
    ''' </summary>
    Private Sub WriteRFIDTag(ByVal strCurrentRFID As String, ByVal strNewRFID As String)
        ' WriteWait uses this field to pick the tag to overwrite.
        m_SelectedTagID = strCurrentRFID
        m_WriteParams = New Symbol.RFID3.TagAccess.WriteAccessParams

        ' The password's decimal text is parsed as hex, so a setting of 1234 is sent as 0x1234.
        m_WriteParams.AccessPassword = UInt32.Parse(CStr(g_intRFIDAccessPassword), System.Globalization.NumberStyles.HexNumber)
        m_WriteParams.MemoryBank = MEMORY_BANK.MEMORY_BANK_EPC
        m_WriteParams.ByteOffset = 4
        m_WriteParams.WriteDataLength = 12

        'Perform Conversion
        Dim i As Integer
        Dim arrHexBytes(m_WriteParams.WriteDataLength - 1) As Byte
        ' Each pass fills two bytes, so i steps by 2. Byte n comes from characters 2n and 2n+1, so
        ' a string starting "E2" gives a first byte of 0xE2.
        For i = 0 To m_WriteParams.WriteDataLength - 1 Step 2
            arrHexBytes(i) = Byte.Parse(strNewRFID.Substring(i * 2, 2), System.Globalization.NumberStyles.HexNumber)
            arrHexBytes(i + 1) = Byte.Parse(strNewRFID.Substring((i + 1) * 2, 2), System.Globalization.NumberStyles.HexNumber)
        Next
        m_WriteParams.WriteData = arrHexBytes
        ' The write finishes or throws here, before the caller shows the new ID.
        m_ReaderAPI.Actions.TagAccess.WriteWait(m_SelectedTagID, m_WriteParams, Nothing)
    End Sub

    ''' <summary>
    ''' Queues the operation on a thread-pool thread; the callback reuses whatever m_SelectedTagID
    ''' and m_WriteParams the last WriteRFIDTag call left behind.
    ''' </summary>
    Friend Sub RunAccessOps(ByVal opCommand As Symbol.RFID3.ACCESS_OPERATION_CODE)
        System.Threading.ThreadPool.QueueUserWorkItem(New System.Threading.WaitCallback(AddressOf startAccessCallback), opCommand)
    End Sub

    ''' <summary>
    ''' Only a write code does anything; any other code returns without touching the reader.
    ''' </summary>
    Private Sub startAccessCallback(ByVal opCommand As Object)
        Try
            Dim theCommand As Symbol.RFID3.ACCESS_OPERATION_CODE = CType(opCommand, Symbol.RFID3.ACCESS_OPERATION_CODE)

            If theCommand = ACCESS_OPERATION_CODE.ACCESS_OPERATION_WRITE Then
                m_ReaderAPI.Actions.TagAccess.WriteWait(m_SelectedTagID, _
                                                        Me.m_WriteParams, Nothing)
            End If
        Catch ex As Symbol.RFID3.InvalidUsageException
            MessageBox.Show(ex.Info, "Error")
        Catch ex As Symbol.RFID3.OperationFailureException
            ' The vendor message is shown unless it reads "None", in which case the status
            ' description is shown.
            MessageBox.Show(CStr(IIf(ex.VendorMessage = "None", ex.StatusDescription, ex.VendorMessage)), "Error")
        End Try
    End Sub

    Private Sub ShowMsg(ByVal strMsg As String, ByVal blnIsError As Boolean)
        If blnIsError Then
            lblMsg.ForeColor = Color.Red
        Else
            lblMsg.ForeColor = Color.Black
        End If
        lblMsg.Text = strMsg
    End Sub

    ''' <summary>
    ''' A blank ID only prompts. A known ID shows its description and clears the message. An unknown
    ''' ID clears the description and asks the user to enter and save one.
    ''' </summary>
    Private Sub ProceedTagID(ByVal strTagID As String)
        Try
            ShowMsg("Please wait...", True)
            ' Lets the form paint the wait message before the database call blocks the thread.
            Application.DoEvents()
            If strTagID.Trim = "" Then
                ShowMsg("Please scan or enter Tag id.", True)
                txtRFIDTag.Focus()
                Exit Sub
            End If

            If clsDBRFIDTag.CheckRFIDTag(strTagID) = True Then
                Dim strDesc As String = ""
                strDesc = clsDBRFIDTag.GetRFIDTagDesc(strTagID)
                txtItemDesc.Text = strDesc

                ShowMsg("", False)
            Else
                ShowMsg("Tag ID not found in database." & vbCrLf & vbCrLf & _
                        "Please enter Description then Save it.", True)
                txtItemDesc.Text = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Writes a header and one row per tag, with both fields in double quotes. Only the description
    ''' has its inner quotes doubled; the TagID is written as it is.
    ''' </summary>
    Private Sub ExportRFIDTagToCSV()
        Try
            Dim dtb As DataTable
            Dim intNoOfCounts As Integer
            dtb = clsDBRFIDTag.GetRFIDForExporting()
            intNoOfCounts = dtb.Rows.Count

            Dim txtStr As New System.Text.StringBuilder
            Dim strDeli As String = ","
            Dim strLine As String = ""

            strLine &= """TagID""" & strDeli
            strLine &= """ItemDescription"""
            txtStr.AppendLine(strLine)

            For Each drow As DataRow In dtb.Rows
                Dim strTagID As String
                Dim strItemDesc As String
                Dim dtCreatedDate As Date

                With drow
                    strTagID = .Item("TagID")
                    strItemDesc = .Item("ItemDescription")
                    dtCreatedDate = .Item("CreatedDate")

                    strLine = ""
                    strLine &= """" & strTagID & """" & strDeli
                    ' A description of Box "A" becomes "Box ""A""" in the file.
                    strLine &= """" & Replace(strItemDesc, """", """""") & """"

                    txtStr.AppendLine(strLine)
                End With
            Next

            ' The header line is always appended, so this test passes even with zero rows and a
            ' header-only file is written.
            If txtStr.ToString.Trim.Length > 0 Then
                Try
                    ' The file name carries a timestamp down to milliseconds, so repeated exports
                    ' do not reuse a name.
                    Dim outFileNameString As String = g_strDeviceRFIDTagDir & "\RFIDTag_" & DateTime.Now.ToString("ddMMyyyyHHmmssfff") & ".csv"
                    clsMethods.CreateCSVFileUNCPath(txtStr.ToString, outFileNameString, False)
                Catch ex As Exception
                    Throw
                End Try
            End If

        Catch ex As Exception
            ' The caller shows the error instead of "Exported successfully!".
            Throw
        End Try
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' If connecting or starting fails, the message is shown and the form stays open, but no
    ''' reading takes place.
    ''' </summary>
    Private Sub frmAssignRFIDTag_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InputPanel1.Enabled = False
            lblMsg.Text = ""

            ConnectRFIDReader(True)
            StartReading()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Disconnect errors are ignored so the form can still close.
    ''' </summary>
    Private Sub frmAssignRFIDTag_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            ConnectRFIDReader(False)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' MyUpdateRead also calls this with Nothing arguments, which it never reads.
    ''' </summary>
    Private Sub btnSearchTagID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strTagID As String = txtRFIDTag.Text.Trim

        ProceedTagID(strTagID)
    End Sub

    ''' <summary>
    ''' Both fields must be non-blank after trimming; after a save both boxes are cleared, which
    ''' also disables btnCreateNewRFID through TextChanged.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim strTagID As String
            Dim strDesc As String
            ShowMsg("", False)
            strTagID = txtRFIDTag.Text.Trim
            strDesc = txtItemDesc.Text.Trim

            If strTagID.Trim = "" Then
                ShowMsg("Please scan or enter Tag ID.", True)
                txtRFIDTag.Focus()
                Exit Sub
            End If

            If strDesc.Trim = "" Then
                ShowMsg("Please enter Item Description.", True)
                txtItemDesc.Focus()
                Exit Sub
            End If

            clsDBRFIDTag.SaveRFIDTag(strTagID, strDesc)

            ShowMsg("Saved successfully!", False)
            txtRFIDTag.Text = ""
            txtItemDesc.Text = ""
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try
    End Sub

    Private Sub btnInputTagID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The dialog opens with the current text; OK replaces the box text, which runs
        ' txtRFIDTag_TextChanged.
        Using f As New frmInputValue("Please enter Tag ID:", txtRFIDTag.Text)
            Dim dlgResult As DialogResult = f.ShowDialog()

            If dlgResult = Windows.Forms.DialogResult.OK Then
                Dim strTagID As String = CStr(f.InputValue)
                txtRFIDTag.Text = strTagID
                InputPanel1.Enabled = False
            End If
        End Using
    End Sub

    Private Sub btnInputTagDesc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputTagDesc.Click
        Using f As New frmInputValue("Please enter Item Description:", txtItemDesc.Text)
            Dim dlgResult As DialogResult = f.ShowDialog()

            If dlgResult = Windows.Forms.DialogResult.OK Then
                Dim strItemDesc As String = CStr(f.InputValue)
                txtItemDesc.Text = strItemDesc
                InputPanel1.Enabled = False
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Because ExportRFIDTagToCSV rethrows, any failure skips the success message and shows the
    ''' error instead.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            ShowMsg("Exporting data. Please wait...", True)
            Application.DoEvents()

            ExportRFIDTagToCSV()

            ShowMsg("Exported successfully!", True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' Stops the inventory so trigger reads cannot run MyUpdateRead during the dialogs and the
    ''' write. The Finally block restarts it whether the user agrees, declines or an error occurs.
    ''' </summary>
    Private Sub btnCreateNewRFID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateNewRFID.Click
        Try
            lblMsg.Text = ""
            StopReading()

            Dim strMsg As String = "You only create new RFID when you have multiple tags have same RFID number." & vbCrLf & vbCrLf
            strMsg &= "Are you sure you want to continue?"
            Dim lngReply As Long = MessageBox.Show(strMsg, "Creating new RFID number...", _
                                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                                    MessageBoxDefaultButton.Button1)
            If lngReply = Windows.Forms.DialogResult.Yes Then
                MessageBox.Show("Please point the handheld close to the RFID tag without pressing the trigger then click OK.", "Creating new RFID number...", _
                                                    MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                Dim strNewRFIDTag As String = "E" & DateTime.Now.ToString("yyyyMMddHHmmssfff000000")
                ' WriteWait targets the ID now in txtRFIDTag, so the tag near the antenna must
                ' still carry that ID; on failure the box keeps the old ID because the next line
                ' is skipped.
                WriteRFIDTag(txtRFIDTag.Text, strNewRFIDTag)
                txtRFIDTag.Text = strNewRFIDTag

            End If

        Catch ex As Exception
            lblMsg.Text = "Error: " & ex.Message
        Finally
            ' A reader that never connected has no reading to restart.
            Try
                StartReading()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub txtRFIDTag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRFIDTag.TextChanged
        ' 24 characters is the length of a 12-byte EPC in hex, the same length as the IDs this
        ' form generates and writes.
        If txtRFIDTag.Text.Trim.Length = 24 Then
            btnCreateNewRFID.Enabled = True
        Else
            btnCreateNewRFID.Enabled = False
        End If

    End Sub

#End Region

End Class
