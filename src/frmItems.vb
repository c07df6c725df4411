Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data.SqlServerCe
Imports System.ComponentModel
Imports Microsoft.WindowsCE.Forms
Imports System.Data.SqlClient
Imports Symbol
Imports Symbol.Barcode

''' <summary>
''' Item lookup dialog. The opener reads the chosen row back through the properties below after an
''' OK result.
''' </summary>
Public Class frmItems

#Region "Member Variables"
    Private m_strItemID As String
    Private m_strItemDesc As String
    Private m_strBinID As String
    Private m_strSiteID As String
    Private m_strRoomID As String
    Private m_strQtyOnHand As String
    Private m_strUOM As String
    Private m_dtItem As DataTable
    Private m_blnShowSelectButton As Boolean = False
    Private m_blnShowOnHandn As Boolean = True

    Private m_isReaderInitiated As Boolean = False
    Private m_myScanAPI As clsMotorolaAPI = Nothing
    Private m_myReadNotifyHandler As EventHandler = Nothing  'To store read delegate 
    Private m_myStatusNotifyHandler As EventHandler = Nothing  'To store status delegate
    Private m_FormActivatedEventHandler As EventHandler = Nothing
    Private m_myFormDeactivatedEventHandler As EventHandler = Nothing
    Private prevState As Symbol.Barcode.States = Symbol.Barcode.States.SUSPEND
#End Region

    Private Sub InitialScanner()
        Select Case g_strDevice
            Case "Motorola"
                m_myScanAPI = New clsMotorolaAPI
                Me.m_isReaderInitiated = m_myScanAPI.InitReader
                ' On failure, no handlers are created and m_isReaderInitiated stays False, so
                ' DisposeScanner skips teardown.
                If Me.m_isReaderInitiated = False Then
                    MessageBox.Show("The scanner has not been initialized. Please re-start applicaiton")
                    Exit Sub
                End If

                'To store delegate so as to use with remove
                m_myStatusNotifyHandler = New EventHandler(AddressOf myReader_StatusNotify) 'Save for detaching   
                m_myScanAPI.AttachStatusNotify(m_myStatusNotifyHandler)

                'start a Read
                m_myScanAPI.StartRead(False)  'Start a read; allow it to time out after default time

                'To store delegate so as to use with remove
                m_myReadNotifyHandler = New EventHandler(AddressOf myReader_ReadNotify) 'Save for detaching

                'Add a new delegate
                m_myScanAPI.AttachReadNotify(m_myReadNotifyHandler)
        End Select
    End Sub

    Private Sub DisposeScanner()
        If Me.m_isReaderInitiated Then
            Select Case g_strDevice
                Case "Motorola"
                    m_myScanAPI.DetachReadNotify()
                    m_myScanAPI.DetachStatusNotify()
                    m_myScanAPI.TermReader()
            End Select
        End If
    End Sub

#Region "Scanner Event Handler"
    Private Sub myReader_StatusNotify(ByVal Sender As Object, ByVal e As EventArgs)
        ' Invoke runs synchronously and re-enters this same handler on the UI thread, so the
        ' stored delegate must be set before the handler is attached.
        If Me.InvokeRequired Then Me.Invoke(m_myStatusNotifyHandler, New Object() {Sender, e}) : Exit Sub  'handle cross-threaded access
        Dim myStatus As Symbol.Barcode.BarcodeStatus = m_myScanAPI.Reader.GetNextStatus  'dequeue a Status
        Select Case myStatus.State
            Case States.ENABLED
                'If prevState is DISABLED, a read is started automatically by the API when it sees State change back to ENABLED
                'When the App sends another read beforehand a READER_BUSY error is generated
                'Stop+Restart read is used to fix this issue, otherwise the scanner will not work until .Net CF is restarted
                If prevState = States.DISABLED Then
                    m_myScanAPI.StopRead()
                    m_myScanAPI.StartRead(False)
                End If
            Case States.IDLE
            Case States.DISABLED
                ' Nothing to do! The API disables the Reader each time a read, whether good or bad (and error codes too) is about to be returned before Enabling again before sending the read to the above layers
        End Select
        ' This is stored after the switch, so the ENABLED test above always compares against the
        ' state from the previous status.
        prevState = myStatus.State               'store state; needed for determining when to actually retransmit a read 
    End Sub

    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
        If Me.InvokeRequired Then Me.Invoke(m_myReadNotifyHandler, New Object() {Sender, e}) : Exit Sub  'handle cross-threaded access
        'dequeue a read, write result status and stop reader if the data is good.
        Dim myReaderData As Symbol.Barcode.ReaderData = m_myScanAPI.Reader.GetNextReaderData
        Dim msg As String
        Select Case myReaderData.Result           'use result from the API!
            Case Results.SUCCESS
                ' The search runs on the UI thread before the read restarts, so scans made during
                ' a search are not picked up.
                HandleData(myReaderData)
                m_myScanAPI.StartRead(False)
            Case Results.E_SCN_READTIMEOUT
                m_myScanAPI.StartRead(False)
            ' The read is not restarted here. The next StartRead comes from frmItems_Activated.
            Case Results.E_SCN_READCANCELED
                'no decode or time-out, therefore do not restart read; reader is disabled
            Case Results.E_SCN_READTHRS_OVRHEAT
                'This block of code will be executed only if the last trigger of scanner
                'was pressed for more the time 60 secs.
                m_myScanAPI.StopRead()
                m_myScanAPI.StartRead(False)
            Case Results.READER_BUSY
                'Generally, you will want to stop the read
                m_myScanAPI.StopRead()
                m_myScanAPI.StartRead(False)

            ' Other results also leave the read stopped until the form is activated again.
            Case Else
                msg = "Read Failed" & vbLf & "Result = " & myReaderData.Result.ToString
                MessageBox.Show(msg)
        End Select

    End Sub

    Private Sub HandleContinuousData(ByVal TheReaderData As Symbol.Barcode.ReaderData)
    End Sub

    Private Sub HandleData(ByVal TheReaderData As Symbol.Barcode.ReaderData)
        ' The scanned code replaces the Item ID, but any description text stays and still filters
        ' the search.
        Me.txtItemID.Text = TheReaderData.Text
        btnSearchItemCode_Click(Nothing, Nothing)
    End Sub

#End Region

    Public Sub New(ByVal blnShowSelectButton As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_blnShowSelectButton = blnShowSelectButton

    End Sub

    ''' <summary>
    ''' blnShowOnhand False hides the On Hand column when the form loads.
    ''' </summary>
    Public Sub New(ByVal blnShowSelectButton As Boolean, ByVal blnShowOnhand As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_blnShowSelectButton = blnShowSelectButton
        m_blnShowOnHandn = blnShowOnhand
    End Sub

    ''' <summary>
    ''' Untyped, so this is an Object property. It is Nothing until Select succeeds or a caller sets
    ''' it.
    ''' </summary>
    Public Property ItemID()
        Get
            Return Me.m_strItemID
        End Get
        Set(ByVal Value)
            Me.m_strItemID = Value
        End Set
    End Property

    Public Property ItemDescription()
        Get
            Return Me.m_strItemDesc
        End Get
        Set(ByVal Value)
            Me.m_strItemDesc = Value
        End Set
    End Property

    Public Property BinID()
        Get
            Return Me.m_strBinID
        End Get
        Set(ByVal Value)
            Me.m_strBinID = Value
        End Set
    End Property

    Public Property SiteID()
        Get
            Return Me.m_strSiteID
        End Get
        Set(ByVal Value)
            Me.m_strSiteID = Value
        End Set
    End Property

    Public Property RoomID()
        Get
            Return Me.m_strRoomID
        End Get
        Set(ByVal Value)
            Me.m_strRoomID = Value
        End Set
    End Property

    Public Property QtyOnHand()
        Get
            Return Me.m_strQtyOnHand
        End Get
        Set(ByVal Value)
            Me.m_strQtyOnHand = Value
        End Set
    End Property

    Public Property UOM()
        Get
            Return Me.m_strUOM
        End Get
        Set(ByVal Value)
            Me.m_strUOM = Value
        End Set
    End Property

    Private Sub frmItems_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With Select hidden, the form can only return through Cancel.
        Me.btnSelect.Visible = m_blnShowSelectButton
        If Not m_blnShowOnHandn Then
            ' A zero width only hides the column, so index 3 still reads the quantity and the
            ' cells after it keep their places.
            Me.colOnHand.Width = 0
        End If
        Try
            Me.InitialScanner()
            m_FormActivatedEventHandler = New EventHandler(AddressOf Me.frmItems_Activated)
            AddHandler Activated, m_FormActivatedEventHandler

            m_myFormDeactivatedEventHandler = New EventHandler(AddressOf Me.frmItems_Deactivate)
            AddHandler Deactivate, m_myFormDeactivatedEventHandler
            ' This only pre-fills a caller-supplied ItemID. No search runs until one is triggered.
            txtItemID.Text = m_strItemID
        Catch ex As Exception
            MessageBox.Show("InitialScanner: " & ex.Message)
        End Try

    End Sub

    Private Sub frmItems_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            Me.DisposeScanner()
            ' The exact stored delegates are removed here. Any error is swallowed so closing is
            ' never blocked.
            RemoveHandler Activated, m_FormActivatedEventHandler
            RemoveHandler Deactivate, m_myFormDeactivatedEventHandler
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The read handler stays attached while the form is inactive. Only the status handler and the
    ''' read are toggled here and in frmItems_Deactivate.
    ''' </summary>
    Private Sub frmItems_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_myScanAPI Is Nothing Then Exit Sub
        Me.m_myScanAPI.isBackground = False
        Me.m_myScanAPI.StartRead(False)
        Me.m_myScanAPI.AttachStatusNotify(m_myStatusNotifyHandler)
    End Sub

    Private Sub frmItems_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_myScanAPI Is Nothing Then Exit Sub
        Me.m_myScanAPI.StopRead()
        Me.m_myScanAPI.isBackground = True
        Me.m_myScanAPI.DetachStatusNotify()
    End Sub

    Private Sub btnSearchItemCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchItemCode.Click
        Try
            Dim strItemID As String, strItemDesc As String
            Cursor.Current = Cursors.WaitCursor
            lblStatus.Visible = True
            ' This lets "Please wait..." paint before the blocking query.
            Application.DoEvents()
            ' Blank boxes pass empty strings, so the query receives both filters every time.
            strItemID = txtItemID.Text.Trim
            strItemDesc = txtItemDesc.Text.Trim
            m_dtItem = clsDBItem.GetItemSQL(strItemID, strItemDesc)
            ' If the query throws, the grid and count keep the previous results.
            lblTotalRecord.Text = m_dtItem.Rows.Count.ToString
            dgItem.DataSource = m_dtItem
        Catch ex As Exception
            ' The cursor is reset before the message box so it does not stay a wait cursor during
            ' the message. Finally resets it again.
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
            lblStatus.Visible = False
            Application.DoEvents()
        End Try


    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' A CurrentRowIndex of -1 or an empty grid means no row is selected.
        If Me.dgItem.CurrentRowIndex < 0 OrElse Me.dgItem.BindingContext(Me.dgItem.DataSource).Count = 0 Then Exit Sub

        Try
            ' Cells are read by position 0 to 6, so this order must match the column styles added
            ' to the grid's table style.
            Me.m_strItemID = Me.dgItem.Item(Me.dgItem.CurrentRowIndex, 0).ToString
            Me.m_strItemDesc = Me.dgItem.Item(Me.dgItem.CurrentRowIndex, 1).ToString
            Me.m_strBinID = Me.dgItem.Item(Me.dgItem.CurrentRowIndex, 2).ToString
            ' A DBNull cell gives an empty string through ToString.
            Me.m_strQtyOnHand = Me.dgItem.Item(Me.dgItem.CurrentRowIndex, 3).ToString
            Me.m_strSiteID = Me.dgItem.Item(Me.dgItem.CurrentRowIndex, 4).ToString
            Me.m_strRoomID = Me.dgItem.Item(Me.dgItem.CurrentRowIndex, 5).ToString
            Me.m_strUOM = Me.dgItem.Item(Me.dgItem.CurrentRowIndex, 6).ToString
            ' Setting DialogResult closes the modal dialog, and the values above are now readable.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub btnInputItemID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputItemID.Click
        ' The current text is the starting value. Cancel leaves the box unchanged, and Using
        ' disposes the input form.
        Using frm As New frmInputValue("Please enter Item ID:", txtItemID.Text)
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtItemID.Text = frm.InputValue
            End If
        End Using
    End Sub

    Private Sub btnInputDesc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputDesc.Click
        Using frm As New frmInputValue("Please enter Item Desc:", txtItemDesc.Text)
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtItemDesc.Text = frm.InputValue
            End If
        End Using
    End Sub

End Class
