Option Explicit On

Imports System.IO
Imports System.Text
Imports System.Reflection

Imports Symbol
Imports Symbol.RFID3
Imports Symbol.RFID3.Config
Imports Symbol.Results
Imports System.Threading

''' <summary>
''' Form for entering a new asset. Lookup lists load on the first timer tick after Load. When
''' g_blnRFIDEnableAssignTag is True, the handheld trigger also reads a tag's ID into txtRFIDNo.
''' </summary>
Public Class frmAssetsAdd

#Region "Variables and Objects"

    Private m_strAssetNo As String
    Private m_strAssetShortDescription As String
    Private m_strAssetLongDescription As String
    Private m_dtModel As DataTable
    Private m_frmWait As New frmWait

    'RFID Read
    Private m_ReaderAPI As RFIDReader
    Private m_TriggerInfo As TriggerInfo = Nothing
    Private m_UpdateReadHandler As UpdateRead = Nothing
    Private m_spSuccess As System.Media.SoundPlayer

    'WriteAccess
    Private m_WriteParams As Symbol.RFID3.TagAccess.WriteAccessParams
    ''' <summary>
    ''' The write worker thread reads this and m_WriteParams when it runs, not when it is queued, so
    ''' they must not change until the queued write has started.
    ''' </summary>
    Private m_SelectedTagID As String = ""

#End Region

#Region "Procedures"

#Region " Fill Data Combo Box "

    Private Sub LoadAssetStatus()
        Dim dt As DataTable
        Dim dr As DataRow

        dt = clsDBAsset.GetAssetStatus
        ' A blank row goes in at index 0 so the list starts with nothing chosen. btnSave treats an
        ' empty SelectedValue as "not selected". The same pattern is used in the other Load
        ' methods.
        dr = dt.NewRow
        dr.Item(0) = ""
        dr.Item(1) = ""
        dt.Rows.InsertAt(dr, 0)

        cboStatus.DataSource = dt
        cboStatus.DisplayMember = "Description"
        cboStatus.ValueMember = "AssetStatusNo"
    End Sub

    Private Sub LoadWorkArea()
        Dim dt As DataTable
        Dim dr As DataRow

        dt = clsDBAsset.GetAssetWorkArea
        dr = dt.NewRow
        dr.Item(0) = ""
        dr.Item(1) = ""
        dt.Rows.InsertAt(dr, 0)

        cboWorkArea.DataSource = dt
        cboWorkArea.DisplayMember = "Description"
        cboWorkArea.ValueMember = "WorkAreaNo"
    End Sub

    Private Sub LoadCriticalFactor()
        Dim dt As DataTable
        Dim dr As DataRow

        dt = clsDBAsset.GetAssetCriticalFactor
        dr = dt.NewRow
        dr.Item(0) = ""
        dr.Item(1) = ""
        dt.Rows.InsertAt(dr, 0)

        cboCritcalFactor.DataSource = dt
        cboCritcalFactor.DisplayMember = "Description"
        cboCritcalFactor.ValueMember = "CriticalFactorNo"
    End Sub

    Private Sub LoadCostCenter()
        Dim dt As DataTable
        Dim dr As DataRow

        dt = clsDBAsset.GetAssetCostCenter
        dr = dt.NewRow
        dr.Item(0) = ""
        dr.Item(1) = ""
        dt.Rows.InsertAt(dr, 0)

        cboCostCenter.DataSource = dt
        cboCostCenter.DisplayMember = "Description"
        cboCostCenter.ValueMember = "CostCenterNo"
    End Sub

    Private Sub LoadAssetCode()
        Dim dt As DataTable
        Dim dr As DataRow

        dt = clsDBAsset.GetAssetCode()
        dr = dt.NewRow
        dr.Item(0) = ""
        dr.Item(1) = ""
        dt.Rows.InsertAt(dr, 0)

        cboAssetCode.DataSource = dt
        cboAssetCode.DisplayMember = "Description"
        cboAssetCode.ValueMember = "AssetCodeNo"
    End Sub

    Private Sub LoadAssetGroupCode()
        Dim dt As DataTable
        Dim dr As DataRow

        dt = clsDBAsset.GetAssetGroupCode()
        dr = dt.NewRow
        dr.Item(0) = ""
        dr.Item(1) = ""
        dt.Rows.InsertAt(dr, 0)

        cboAssetGroupCode.DataSource = dt
        cboAssetGroupCode.DisplayMember = "Description"
        cboAssetGroupCode.ValueMember = "AssetGroupCode"
    End Sub

    Private Sub LoadAssetManufacturer()
        Dim dt As DataTable
        Dim dr As DataRow

        dt = clsDBAsset.GetAssetManufacturer()
        dr = dt.NewRow
        dr.Item(0) = ""
        dr.Item(1) = ""
        dt.Rows.InsertAt(dr, 0)

        cboManufacturer.DataSource = dt
        cboManufacturer.DisplayMember = "ManufacturerNo"
        cboManufacturer.ValueMember = "ManufacturerNo"
    End Sub

    Private Sub LoadAssetModel()
        ' This is loaded after LoadAssetManufacturer. Binding leaves the manufacturer list on
        ' index 0, so cboManufacturer_SelectedIndexChanged does not filter this table until the
        ' user picks a row.
        m_dtModel = clsDBAsset.GetAssetModel()
    End Sub

    Private Sub LoadAssetWorkGroup()
        Dim dt As DataTable
        Dim dr As DataRow

        dt = clsDBAsset.GetAssetWorkGroup()
        dr = dt.NewRow
        ' Only column 0 is blanked here, because display and value both come from WorkGroupNo.
        dr.Item(0) = ""
        dt.Rows.InsertAt(dr, 0)

        cboWorkGroup.DataSource = dt
        cboWorkGroup.DisplayMember = "WorkGroupNo"
        cboWorkGroup.ValueMember = "WorkGroupNo"
    End Sub

#End Region

#Region "Asset Read/Write Tag "

    Private Sub ConnectRFIDReader(ByVal blnConnect As Boolean)
        'If blnConnect = False, Disconnecting
        If blnConnect = True Then
            Dim PortNo As UInteger
            ' UInteger.Parse throws if g_strRFIDPort is not a number. Form Load shows that error
            ' to the user.
            PortNo = UInteger.Parse(g_strRFIDPort)
            m_ReaderAPI = New RFIDReader(g_strRFIDIPAddress, PortNo, 0)
            m_ReaderAPI.Connect()
        Else
            ' This throws when the reader was never created. DisableRFIDReader swallows that,
            ' which covers the case where g_blnRFIDEnableAssignTag is False.
            m_ReaderAPI.Disconnect()
            m_ReaderAPI.Dispose()
        End If
    End Sub

    Private Sub StartReading()
        m_TriggerInfo = New Symbol.RFID3.TriggerInfo
        ' Inventory runs only while the handheld trigger is held down, and stops when it is
        ' released.
        m_TriggerInfo.StartTrigger.Type = START_TRIGGER_TYPE.START_TRIGGER_TYPE_HANDHELD
        m_TriggerInfo.StartTrigger.Handheld.HandheldEvent = HANDHELD_TRIGGER_EVENT_TYPE.HANDHELD_TRIGGER_PRESSED
        m_TriggerInfo.StopTrigger.Type = STOP_TRIGGER_TYPE.STOP_TRIGGER_TYPE_HANDHELD_WITH_TIMEOUT
        m_TriggerInfo.StopTrigger.Handheld.Timeout = 0
        m_TriggerInfo.StopTrigger.Handheld.HandheldEvent = HANDHELD_TRIGGER_EVENT_TYPE.HANDHELD_TRIGGER_RELEASED

        Dim Antenna1 As Symbol.RFID3.Antennas.Config
        Dim Antenna2 As Symbol.RFID3.Antennas.Config

        Antenna1 = m_ReaderAPI.Config.Antennas(1).GetConfig
        Antenna2 = m_ReaderAPI.Config.Antennas(2).GetConfig

        Antenna1.TransmitPowerIndex = CUShort(g_intRFIDTransmitPowerIndex)
        Antenna1.ReceiveSensitivityIndex = 0
        Antenna2.TransmitPowerIndex = CUShort(g_intRFIDTransmitPowerIndex)

        m_ReaderAPI.Config.Antennas(1).SetConfig(Antenna1)
        m_ReaderAPI.Config.Antennas(2).SetConfig(Antenna2)

        'Event Received
        'Event received from the reader is called here.
        m_ReaderAPI.Events.AttachTagDataWithReadEvent = False
        ' StartReading runs again after every read and every RFID write. Removing the handler
        ' first keeps exactly one ReadNotify subscription, so each read is handled once.
        RemoveHandler m_ReaderAPI.Events.ReadNotify, AddressOf Events_ReadNotify
        AddHandler m_ReaderAPI.Events.ReadNotify, AddressOf Events_ReadNotify
        m_ReaderAPI.Events.NotifyBufferFullWarningEvent = True
        m_ReaderAPI.Events.NotifyBufferFullEvent = True
        m_ReaderAPI.Events.NotifyReaderDisconnectEvent = True
        m_ReaderAPI.Events.NotifyAccessStartEvent = True
        m_ReaderAPI.Events.NotifyAccessStopEvent = True
        m_ReaderAPI.Events.NotifyInventoryStartEvent = True
        m_ReaderAPI.Events.NotifyInventoryStopEvent = True
        m_ReaderAPI.Events.NotifyReaderExceptionEvent = True

        ' Initialize the read update handler
        m_UpdateReadHandler = AddressOf MyUpdateRead

        ' Perform inventory (set the operation to true)
        m_ReaderAPI.Actions.Inventory.Perform(Nothing, m_TriggerInfo, Nothing)
    End Sub

    Private Sub StopReading()
        ' Errors are ignored so this can be called when no inventory is running.
        Try
            ' Stop reading
            m_ReaderAPI.Actions.Inventory.Stop()
        Catch ex As System.Exception
            ' Otherwise status form may display nothing if this read terminates
        End Try
    End Sub

    ' Central update function      
    Private Delegate Sub UpdateRead(ByVal eventData As Symbol.RFID3.Events.ReadEventData)

    Private Sub MyUpdateRead(ByVal eventData As Symbol.RFID3.Events.ReadEventData)
        Try
            Dim tagsBuffered As TagData()
            Dim strTagID As String
            Dim strTmp As String

            'Get the tags from the reader. Running smSyncRequestMaximumWaitTime so that the GetReadTags function will try to return even if it timesout
            'The duration that the synchronous(smSyncRequestMaximumWaitTime), asynchronous(smAsyncRequestMaximumWaitTime) and the default GetReadTags(any other value)
            'wait for to return is available on the DllWrapper properties page. This is important to undestand becuase if the GetReadtags is called with smDefaultRequestWaitTime
            'When you get a inv complete event you are basically waiting forever for the GetReadTags to return
            'Since GetReadTags is a blocking call you need to decide what is the best time to call it. You can can call when you get a NotifyBuffer Filled Event
            'or a NotifyInventoryStopped Event or periodically
            '****READ NOTE ABOVE STATEMENT ABOUT THE WAIT TIMES REGARDING GetReadTags BLOCKING CALL
            '**** Always call GetReadTags or AnyRequestfunction as the first statement in the UpdateRead_Event and you are all set
            'This is so that you are in sync with handheld or ant. source trigger and you do not get a message read. This is because an AnyRequest command
            'call syncs the call to reader so reader knows that all messages read have  been collected
            'Always call GetReadTags/AnyrequestFunction before any sync functions like stop...this is relevant specifically when you are reading with handheld trigger
            'This ensures that you collect all messages read.
            '(WRONG)myRFIDReader.actions.Inventory.Stop();myRFIDReader.actions.GetReadTags(100);//Has issues
            '(RIGHT)myRFIDReader.actions.GetReadTags(100);myRFIDReader.actions.Inventory.Stop();//Does not have issues
            tagsBuffered = m_ReaderAPI.Actions.GetReadTags(1000)
            ' Only the first tag that is not g_strRFIDIgnoreTag is used. Any other tags in the
            ' same batch are dropped.
            If tagsBuffered.Length > 0 Then
                For Each Tag As TagData In tagsBuffered
                    If Tag.TagID <> g_strRFIDIgnoreTag Then
                        strTagID = Tag.TagID

                        ' Inventory is stopped before the possible write, and the Finally block
                        ' restarts it. This holds even when the Catch block returns.
                        StopReading()

                        ' A tag still carrying the default ID gets a fresh number written to it,
                        ' so tags are not left sharing that ID.
                        If strTagID = g_strRFIDDefaultTag Then
                            ' The result is "E" plus 17 timestamp digits plus six zeros, which is
                            ' 24 hex characters. WriteRFIDTag needs exactly that many to fill 12
                            ' bytes.
                            strTmp = "E" & DateTime.Now.ToString("yyyyMMddHHmmssfff000000")
                            Call WriteRFIDTag(strTagID, strTmp)
                            Me.txtRFIDNo.Text = strTmp
                        Else
                            Me.txtRFIDNo.Text = strTagID
                        End If

                        EmitSuccess()

                        Exit For
                    End If
                Next

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
            Return
        Finally
            ' Read more tags
            Call StartReading()
        End Try
    End Sub

    ' The reader notifies the programmer when events occur through call backs, which are abstracted via event handler delegates
    Private Sub Events_ReadNotify(ByVal sender As Object, ByVal args As Symbol.RFID3.Events.ReadEventArgs)
        ' ReadNotify arrives on a reader thread, so the work is marshalled to the UI thread.
        ' Nothing is passed because MyUpdateRead pulls the tags itself with GetReadTags.
        Try
            ' Check if there is tag data available for reading
            Me.Invoke(m_UpdateReadHandler, New Object() {Nothing})
        Catch ex As System.Exception
            ' Otherwise status form may display nothing if this read terminates
        End Try
    End Sub

    Friend Sub NotifyUser(ByVal notificationMessage As String, ByVal notificationSource As String)
        MessageBox.Show(notificationMessage, notificationSource)
    End Sub

    Public Sub EmitSuccess()
        ' Play a tag detected sound
        ' Could not play the default windows sound because of known .NET issues relating to multiple threads. These issues seem to have been fixed in version 2.0
        If (m_spSuccess Is Nothing) Then
            ' The player is created on first use and reused after that. Success.wav must sit in
            ' the same folder as the executing assembly.
            m_spSuccess = New System.Media.SoundPlayer(Path.Combine(Path.GetDirectoryName(Assembly.GetExecutingAssembly().GetModules()(0).FullyQualifiedName), "Success.wav"))
        End If
        m_spSuccess.Play()
    End Sub

    ''' <summary>
    ''' strNewRFID must be at least 24 hex characters, or Substring or Byte.Parse will throw. The
    ''' write is done when this returns, and a failed write throws, so the caller's text box only
    ''' shows a number the tag holds.
    ''' </summary>
    Private Sub WriteRFIDTag(ByVal strCurrentRFID As String, ByVal strNewRFID As String)
        Dim BaseIndex As Integer
        Dim writeData() As Byte

        m_SelectedTagID = strCurrentRFID

        ' Write from an offset in the EPC data bank
        m_WriteParams = New Symbol.RFID3.TagAccess.WriteAccessParams
        ' The decimal digits of g_intRFIDAccessPassword are read as hex. For example, 1234 becomes
        ' 0x1234, which is 4660.
        m_WriteParams.AccessPassword = UInteger.Parse(CStr(g_intRFIDAccessPassword), System.Globalization.NumberStyles.HexNumber)
        m_WriteParams.MemoryBank = Symbol.RFID3.MEMORY_BANK.MEMORY_BANK_EPC
        ' Byte 4 of the EPC bank is where the EPC begins, after the CRC and PC words. Twelve bytes
        ' cover a 96-bit EPC.
        m_WriteParams.ByteOffset = 4
        m_WriteParams.WriteDataLength = 12
        ReDim writeData(CInt(m_WriteParams.WriteDataLength - 1))
        ' Each pass fills two bytes (one 16-bit word). For example, BaseIndex 2 takes characters
        ' 4-5 and 6-7 of strNewRFID.
        For BaseIndex = 0 To CInt(m_WriteParams.WriteDataLength - 1) Step 2
            writeData(BaseIndex) = Byte.Parse(strNewRFID.Substring(BaseIndex * 2, 2), System.Globalization.NumberStyles.HexNumber)
            writeData(BaseIndex + 1) = Byte.Parse(strNewRFID.Substring((BaseIndex + 1) * 2, 2), System.Globalization.NumberStyles.HexNumber)
        Next
        m_WriteParams.WriteData = writeData

        m_ReaderAPI.Actions.TagAccess.WriteWait(m_SelectedTagID, m_WriteParams, Nothing)
    End Sub

    Friend Sub RunAccessOps(ByVal opCommand As Symbol.RFID3.ACCESS_OPERATION_CODE)
        ' Queue the access operation to a threadpool thread         
        System.Threading.ThreadPool.QueueUserWorkItem(AddressOf startAccessCallback, opCommand)
    End Sub

    ''' <summary>
    ''' This runs on a pool thread. Only ACCESS_OPERATION_WRITE does anything; other codes return
    ''' silently. Write failures surface only through the message boxes here.
    ''' </summary>
    Private Sub startAccessCallback(ByVal opCommand As Object)
        Try
            Select Case CType(opCommand, ACCESS_OPERATION_CODE)
                Case ACCESS_OPERATION_CODE.ACCESS_OPERATION_WRITE
                    m_ReaderAPI.Actions.TagAccess.WriteWait(m_SelectedTagID, m_WriteParams, Nothing)
            End Select
        Catch ex As InvalidUsageException
            MessageBox.Show(ex.Info, "Error")
        Catch ex As OperationFailureException
            MessageBox.Show(CStr(IIf(ex.VendorMessage = "None", ex.StatusDescription, ex.VendorMessage)), "Error")
        End Try
    End Sub

    Private Sub EnableRFIDReader()
        Try
            Call ConnectRFIDReader(True)
        Catch ex As System.Exception
            'Do nothing
        End Try
    End Sub

    Private Sub DisableRFIDReader()
        Try
            ConnectRFIDReader(False)
        Catch ex As System.Exception
            'Do nothing
        End Try
    End Sub

#End Region

#End Region

#Region "Methods"

    Public Sub New(ByVal strAssetNo As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_strAssetNo = strAssetNo
    End Sub

#End Region

#Region "Event Handler"

#Region "Form Events"

    Private Sub frmAssetsAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The lookup lists are filled by the timer instead of here, so the form appears before
            ' the database calls run.
            txtAssetNo.Focus()
            dtpCommissionDate.Value = DateTime.Now()
            tmrLoadData.Enabled = True

            'Start RFID Reader

            If g_blnRFIDEnableAssignTag = True Then
                ' Connect to the specified server via its IP address (or device name) and assign it the reader name configured above
                ConnectRFIDReader(True)

                ' Start continuously reading for tags
                StartReading()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try
    End Sub

    Private Sub frmAssetsAdd_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Call DisableRFIDReader()
    End Sub

    Private Sub pbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

#End Region

#Region "Timer Events"

    Private Sub tmrLoadData_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLoadData.Tick
        Try
            ' The timer is turned off first so the lists load only once.
            tmrLoadData.Enabled = False

            m_frmWait.lblStatus.Text = "Loading data. Please wait..."
            m_frmWait.Show()
            ' DoEvents lets the wait form paint before the blocking database calls start.
            System.Windows.Forms.Application.DoEvents()

            LoadAssetStatus()
            LoadWorkArea()
            LoadCriticalFactor()
            LoadCostCenter()
            LoadAssetCode()
            LoadAssetGroupCode()
            LoadAssetManufacturer()
            LoadAssetModel()
            LoadAssetWorkGroup()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        Finally
            m_frmWait.Close()
            System.Windows.Forms.Application.DoEvents()
        End Try
    End Sub

#End Region

#Region "Button Events"

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim dt As DataTable
        Dim strAssetNo As String
        Dim strAssetType As String
        Dim strShortDesc As String
        Dim strLongDesc As String
        Dim strAssetStatus As String
        Dim strWorkArea As String
        Dim strCriticalFactor As String
        Dim strCostCenter As String
        Dim strAssetCode As String
        Dim strLocationNo As String
        Dim strParentAssetNo As String
        Dim strAssetGroupCode As String
        Dim strManufacturer As String
        Dim strModelNo As String
        Dim strSerialNo As String
        Dim dcStartDate As DateTime
        Dim strStartDate As String
        Dim dcEndDate As DateTime
        Dim strEndDate As String
        Dim strWorkGroupNo As String
        Dim strRFIDNo As String

        Try
            ' Check mandatory fields
            strAssetNo = txtAssetNo.Text.Trim
            ' Assets added from this form always have type "E".
            strAssetType = "E"
            strShortDesc = txtShortDesc.Text.Trim
            strLongDesc = txtLongDesc.Text.Trim
            ' The & "" turns a Nothing SelectedValue into an empty string, so the Length checks
            ' below do not fail.
            strAssetStatus = cboStatus.SelectedValue & ""
            strWorkArea = cboWorkArea.SelectedValue & ""
            strCriticalFactor = cboCritcalFactor.SelectedValue & ""
            strCostCenter = cboCostCenter.SelectedValue & ""
            strAssetCode = cboAssetCode.SelectedValue & ""
            strLocationNo = txtLocation.Text.Trim
            strParentAssetNo = txtParentAssetNo.Text.Trim
            strAssetGroupCode = cboAssetGroupCode.SelectedValue & ""
            strManufacturer = cboManufacturer.SelectedValue & ""
            strModelNo = cboModelNo.SelectedValue & ""
            strSerialNo = txtSerialNo.Text.Trim
            dcStartDate = dtpCommissionDate.Value
            ' The end date is always the commission date plus 10 years. For example, a commission
            ' date of 15/06 of year N gives 15/06 of year N+10.
            dcEndDate = dtpCommissionDate.Value.AddYears(10)
            strStartDate = dcStartDate.ToString("dd/MM/yyyy")
            strEndDate = dcEndDate.ToString("dd/MM/yyyy")
            strWorkGroupNo = cboWorkGroup.SelectedValue & ""
            strRFIDNo = txtRFIDNo.Text.Trim

            If strAssetNo.Length = 0 Then
                MessageBox.Show("Please enter Asset No!", "Information")
                Return
            End If

            ' The duplicate check runs only after the Asset No is known to be non-empty. It must
            ' stay before InsertAsset.
            dt = clsDBAsset.GetAsset(strAssetNo)
            If dt.Rows.Count > 0 Then
                MessageBox.Show("This Asset No already exists in the database!", "Information")
                Return
            End If

            If strAssetStatus.Length = 0 Then
                MessageBox.Show("Please select Asset Status!", "Information")
                Return
            End If

            If strWorkArea.Length = 0 Then
                MessageBox.Show("Please select Work Area!", "Information")
                Return
            End If

            If strCriticalFactor.Length = 0 Then
                MessageBox.Show("Please select Critical Factor!", "Information")
                Return
            End If

            If strCostCenter.Length = 0 Then
                MessageBox.Show("Please select Cost Center!", "Information")
                Return
            End If

            clsDBAsset.InsertAsset(strAssetNo, strAssetType, strShortDesc, strLongDesc, strAssetStatus, _
                                        strWorkArea, strCriticalFactor, strCostCenter, strAssetCode, _
                                        strLocationNo, strParentAssetNo, strAssetGroupCode, strManufacturer, _
                                        strModelNo, strSerialNo, dcStartDate, dcEndDate, _
                                        strWorkGroupNo, strRFIDNo)

            ' The field order here sets the column layout of AssetAdd.csv: 19 values, with dates
            ' in dd/MM/yyyy form. The descriptions are quoted when they hold a comma.
            Dim mySb As New StringBuilder
            Dim strLine As String = ""
            strLine = strLine & strAssetNo & ","
            strLine = strLine & strAssetType & ","
            strLine = strLine & clsMethods.CSVField(strShortDesc) & ","
            strLine = strLine & clsMethods.CSVField(strLongDesc) & ","
            strLine = strLine & strAssetStatus & ","
            strLine = strLine & strWorkArea & ","
            strLine = strLine & strCriticalFactor & ","
            strLine = strLine & strCostCenter & ","
            strLine = strLine & strAssetCode & ","
            strLine = strLine & strLocationNo & ","
            strLine = strLine & strParentAssetNo & ","
            strLine = strLine & strAssetGroupCode & ","
            strLine = strLine & strManufacturer & ","
            strLine = strLine & strModelNo & ","
            strLine = strLine & strSerialNo & ","
            strLine = strLine & strStartDate & ","
            strLine = strLine & strEndDate & ","
            strLine = strLine & strWorkGroupNo & ","
            strLine = strLine & strRFIDNo

            mySb.AppendLine(strLine)

            'Create file on device. 
            'No need to upload this to server as it was saved into the table on the server side.
            Try
                Dim strOutPutFile As String = g_strDeviceAssetDir & "\" & "AssetAdd.csv"
                clsMethods.CreateCSVFileUNCPath(mySb.ToString, strOutPutFile, True)
            Catch ex As Exception

            End Try

            MessageBox.Show("Saved Successfully!", "Information")

            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try
    End Sub

    Private Sub btnCreateNewRFID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateNewRFID.Click
        Try
            'Stop reading
            StopReading()

            Dim strMsg As String
            strMsg = "You only create new RFID when you have multiple tags have same RFID number." & ControlChars.NewLine & ControlChars.NewLine
            strMsg &= "Are you sure you want to continue?"

            Dim resDialog As DialogResult = MessageBox.Show(strMsg, "Creating new RFID number...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If resDialog = Windows.Forms.DialogResult.Yes Then
                MessageBox.Show("Please point the handheld close to the RFID tag without pressing the trigger then click OK.", "Creating new RFID number...", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)

                ' The write targets the tag whose ID is currently in txtRFIDNo. If that is empty
                ' or stale, no matching tag is addressed.
                Dim strOldRFID As String = Me.txtRFIDNo.Text
                Dim strTmp As String = "E" & DateTime.Now.ToString("yyyyMMddHHmmssfff000000")
                Call WriteRFIDTag(strOldRFID, strTmp)
                Me.txtRFIDNo.Text = strTmp
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        Finally
            'Start reading; a reader that never connected has none to restart
            Try
                StartReading()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub cboManufacturer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboManufacturer.SelectedIndexChanged
        ' Index 0 is the blank row, so choosing it leaves the model list as it was.
        If cboManufacturer.SelectedIndex > 0 Then
            Dim strManufacturerNo As String
            Dim dvModel As DataView

            strManufacturerNo = CStr(cboManufacturer.SelectedValue)

            'Filter model
            dvModel = m_dtModel.DefaultView
            ' Single quotes are doubled so a manufacturer number that contains one still forms a
            ' valid filter expression.
            dvModel.RowFilter = "ManufacturerNo ='" & strManufacturerNo.Replace("'", "''") & "'"

            cboModelNo.DataSource = dvModel
            cboModelNo.DisplayMember = "ModelNo"
            cboModelNo.ValueMember = "ModelNo"
        End If
    End Sub

    Private Sub btnInputAssetNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputAssetNo.Click
        With txtAssetNo
            Using frmInput As New frmLoginInput("Please enter Asset No:", .Text)
                If frmInput.ShowDialog = Windows.Forms.DialogResult.OK Then
                    .Text = CStr(frmInput.InputValue)
                End If
            End Using
        End With
    End Sub

    Private Sub btnInputShortDesc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputShortDesc.Click
        With txtShortDesc
            Using frmInput As New frmLoginInput("Please enter Short Description:", .Text)
                If frmInput.ShowDialog = Windows.Forms.DialogResult.OK Then
                    .Text = CStr(frmInput.InputValue)
                End If
            End Using
        End With
    End Sub

    Private Sub btnInputLongDesc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputLongDesc.Click
        With txtLongDesc
            Using frmInput As New frmLoginInput("Please enter Long Description:", .Text)
                If frmInput.ShowDialog = Windows.Forms.DialogResult.OK Then
                    .Text = CStr(frmInput.InputValue)
                End If
            End Using
        End With
    End Sub

    Private Sub btnInputLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputLocation.Click
        ' The location box is read-only, so this picker is the only way to set it. The same is
        ' true for Parent Asset No.
        Using frmAssetLocation As New frmAssetsLocation(True)
            If frmAssetLocation.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtLocation.Text = CStr(frmAssetLocation.AssetLocationNo)
            End If
        End Using
    End Sub

    Private Sub btnInputParentAssetNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputParentAssetNo.Click
        Using frmRFIDAssetNo As New frmAssetsLookup(True)
            If frmRFIDAssetNo.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtParentAssetNo.Text = CStr(frmRFIDAssetNo.AssetNo)
            End If
        End Using
    End Sub

#End Region

    Private Sub btnInputSerialNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputSerialNo.Click
        With txtSerialNo
            Using frmInput As New frmLoginInput("Please enter Serial No:", .Text)
                If frmInput.ShowDialog = Windows.Forms.DialogResult.OK Then
                    .Text = CStr(frmInput.InputValue)
                End If
            End Using
        End With
    End Sub

#End Region
End Class
