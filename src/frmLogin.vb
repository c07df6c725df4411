' Login form that takes a login code (typed, entered through a dialog, or scanned as a barcode)
' and a password, then checks them. On load, when g_strDevice is "Motorola", it creates the
' scanner wrapper, attaches the status and read handlers and arms a read. Activating the form
' re-arms the read and deactivating it stops the read, and closing detaches and terminates the
' reader. Each successful scan fills the login code box and arms the next read. OK looks up a
' requestor name for the code and compares the password with g_strLoginPassword; on a match it
' stores the code and name in globals and returns DialogResult OK.
#Region "Imports"

Imports Symbol
Imports Symbol.Barcode
Imports System.ComponentModel

#End Region 'Imports
Public Class frmLogin

#Region "Methods: Barcode Scanner"

    ''' <summary>
    ''' Set only from InitReader's result, so DisposeScanner skips teardown when the reader never
    ''' started.
    ''' </summary>
    Private m_isReaderInitiated As Boolean = False
    Private m_myScanAPI As clsMotorolaAPI = Nothing
    ''' <summary>
    ''' The delegates are kept in fields so that the same instances can be re-attached, removed and
    ''' passed to Invoke when marshalling to the UI thread.
    ''' </summary>
    Private m_myReadNotifyHandler As EventHandler = Nothing
    Private m_myStatusNotifyHandler As EventHandler = Nothing
    Private m_FormActivatedEventHandler As EventHandler = Nothing
    Private m_myFormDeactivatedEventHandler As EventHandler = Nothing

    ''' <summary>
    ''' For any other device value nothing is created and m_myScanAPI stays Nothing, so the
    ''' Activated and Deactivate handlers return at once.
    ''' </summary>
    Private Sub InitialScanner()
        Select Case g_strDevice
            Case "Motorola"
                m_myScanAPI = New clsMotorolaAPI
                ' m_myScanAPI is assigned before InitReader runs, so it is non-null even when
                ' initialization fails.
                m_isReaderInitiated = m_myScanAPI.InitReader()
                If m_isReaderInitiated = False Then
                    MessageBox.Show("The scanner has not been initialized. Please re-start applicaiton")
                Else
                    m_myStatusNotifyHandler = New EventHandler(AddressOf myReader_StatusNotify)
                    m_myScanAPI.AttachStatusNotify(m_myStatusNotifyHandler)
                    m_myScanAPI.StartRead(False)

                    m_myReadNotifyHandler = New EventHandler(AddressOf myReader_ReadNotify)
                    m_myScanAPI.AttachReadNotify(m_myReadNotifyHandler)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Detaches the read handler and then the status handler before TermReader, so no notification
    ''' reaches a handler after the reader ends.
    ''' </summary>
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
    ''' <summary>
    ''' Starts at SUSPEND so that the first ENABLED status, which has no DISABLED before it, does
    ''' not restart the read.
    ''' </summary>
    Private prevState As States = States.SUSPEND
    Private Sub myReader_StatusNotify(ByVal Sender As Object, ByVal e As EventArgs)
        ' Off the UI thread, Invoke calls this same handler again on the UI thread, where
        ' InvokeRequired is False and the Else branch does the work.
        If Me.InvokeRequired Then
            Me.Invoke(m_myStatusNotifyHandler, New Object() {Sender, e})
        Else
            Dim myStatus As BarcodeStatus
            myStatus = m_myScanAPI.Reader.GetNextStatus()
            Select Case myStatus.State
                Case States.ENABLED
                    ' Only a DISABLED to ENABLED change restarts the read. For example, DISABLED
                    ' then ENABLED calls StopRead and StartRead, while IDLE then ENABLED does
                    ' nothing.
                    If prevState = States.DISABLED Then
                        m_myScanAPI.StopRead()
                        m_myScanAPI.StartRead(False)
                    End If
                Case States.IDLE
                Case States.DISABLED
            End Select
            ' Recorded for every status, including IDLE, so only the status just before ENABLED
            ' counts.
            prevState = myStatus.State
        End If
    End Sub
    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
        Dim TheReaderData As ReaderData
        Dim myErrMsg As String
        If Me.InvokeRequired Then
            Me.Invoke(m_myReadNotifyHandler, New Object() {Sender, e})
        Else
            TheReaderData = m_myScanAPI.Reader.GetNextReaderData
            ' SUCCESS and timeout arm the next read. Cancel leaves the reader unarmed. Device
            ' failure and incompatible reads stop and then restart. Any other result shows a
            ' message and does not re-arm.
            Select Case TheReaderData.Result
                Case Results.SUCCESS
                    HandleData(TheReaderData)
                    m_myScanAPI.StartRead(False)
                Case Results.E_SCN_READTIMEOUT
                    m_myScanAPI.StartRead(False)
                Case Results.E_SCN_READCANCELLED
                    'Don't immediately re-arm the trigger on a cancel
                Case Results.E_SCN_DEVICEFAILURE
                    m_myScanAPI.StopRead()
                    m_myScanAPI.StartRead(False)
                Case Results.E_SCN_READINCOMPATIBLE
                    m_myScanAPI.StopRead()
                    m_myScanAPI.StartRead(False)
                Case Else
                    'For everything else provide diagnostic information.
                    myErrMsg = "Read Failed" + vbLf + _
                               "Result = " + TheReaderData.Result.ToString()
                    MessageBox.Show(myErrMsg)
            End Select
        End If
    End Sub
    Private Sub HandleContinuousData(ByVal TheReaderData As ReaderData)
    End Sub
    ''' <summary>
    ''' Replaces the whole login code box with the scanned text and leaves the password unchanged.
    ''' </summary>
    Private Sub HandleData(ByVal TheReaderData As ReaderData)
        ' Handle decoded data
        txtUsername.Text = TheReaderData.Text
    End Sub

#End Region 'Methods: Barcode Scanner

#Region "Event: Start and stop essensial process at start, suspend and close"

#Region "Form"

    ''' <summary>
    ''' The labels are set before the Try block, so they are filled even when scanner setup throws.
    ''' If it does throw, the Activated and Deactivate handlers are never attached.
    ''' </summary>
    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersion.Text = g_strAssemblyVersion
        lblCopyright.Text = g_strAssemblyCopyright
        Try
            InitialScanner()
            m_FormActivatedEventHandler = New EventHandler(AddressOf frmLogin_Activated)
            AddHandler Me.Activated, m_FormActivatedEventHandler

            m_myFormDeactivatedEventHandler = New EventHandler(AddressOf frmLogin_Deactivate)
            AddHandler Me.Deactivate, m_myFormDeactivatedEventHandler
        Catch ex As Exception
            MessageBox.Show("InitialScanner: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' If DisposeScanner throws, the two RemoveHandler lines are skipped, because the Catch block
    ''' swallows the exception.
    ''' </summary>
    Private Sub frmLogin_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            DisposeScanner()

            RemoveHandler Me.Activated, m_FormActivatedEventHandler
            RemoveHandler Me.Deactivate, m_myFormDeactivatedEventHandler
        Catch ex As Exception
            ' Error happens if calling DisposeScanner when Scanner was released by getting GPS in Search address.
        End Try
    End Sub
    ''' <summary>
    ''' The counterpart of Deactivate: it clears isBackground, arms a read and re-attaches the
    ''' status handler that Deactivate removed.
    ''' </summary>
    Private Sub frmLogin_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_myScanAPI Is Nothing Then Exit Sub
        m_myScanAPI.isBackground = False
        m_myScanAPI.StartRead(False)
        m_myScanAPI.AttachStatusNotify(m_myStatusNotifyHandler)
    End Sub
    Private Sub frmLogin_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_myScanAPI Is Nothing Then Exit Sub
        m_myScanAPI.StopRead()
        m_myScanAPI.isBackground = True
        m_myScanAPI.DetachStatusNotify()
    End Sub

#End Region 'Form

#Region "Barcode Scanner"

    Private Sub frmLogin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Up Then
        End If
        If e.KeyCode = Keys.Down Then
        End If
        If e.KeyCode = Keys.Left Then
        End If
        If e.KeyCode = Keys.Right Then
        End If
        ' Enter submits only when both trimmed fields are non-empty. With only a login code it
        ' moves focus to the password box, and with an empty code it does nothing.
        If e.KeyCode = Keys.Enter Then
            Dim strUsername As String = txtUsername.Text.Trim
            Dim strPassword As String = txtPassword.Text.Trim
            If strUsername.Length > 0 And strPassword.Length > 0 Then
                btnOK_Click(Nothing, Nothing)
            ElseIf strUsername.Length > 0 Then
                txtPassword.Focus()
            End If
        End If
    End Sub

#End Region 'Barcode Scanner

#End Region 'Event: Start and stop essensial process at start, suspend and close

    ''' <summary>
    ''' The sync timer is disabled while the login is checked. The Finally block re-enables it on
    ''' every exit, including each Exit Sub and the Catch path.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            '---------------------------------------------------------------------
            g_tmrSyncDetect.Enabled = False
            '-----------------------------------------------------------------
            Dim strUsername As String = txtUsername.Text.Trim
            Dim strPassword As String = txtPassword.Text.Trim
            '-----------------------------------------------------------------
            If strUsername.Length = 0 Then
                MessageBox.Show("Please enter Login Code.", "Warning")
                Exit Sub
            End If
            '-----------------------------------------------------------------
            If strPassword.Length = 0 Then
                MessageBox.Show("Please enter Password.", "Warning")
                Exit Sub
            End If
            '-----------------------------------------------------------------
            Dim strRequestorName As String = clsDBRequestor.GetRequestorSQL(strUsername)
            ' An empty name means no requestor matched the code; it shows the same message
            ' as a wrong password.
            If strRequestorName.Trim.Length = 0 Then
                MessageBox.Show("Invalid Login Code or Password.", "Warning")
                Exit Sub
            End If
            '-----------------------------------------------------------------
            If strPassword = g_strLoginPassword Then
                g_strLoginID = strUsername
                g_strRequestorID = strUsername
                g_strRequestorName = strRequestorName
                ' Setting DialogResult closes a form shown with ShowDialog and returns OK to the
                ' caller.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                MessageBox.Show("Invalid Login Code or Password.", "Warning")
                Exit Sub
            End If
        Catch ex As Exception
            ' After an exception no global is changed and the form stays open.
            MessageBox.Show(ex.Message)
            Exit Sub
        Finally
            g_tmrSyncDetect.Enabled = True
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnInputLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputLogin.Click
        ' The dialog opens with the current code filled in, and only an OK result replaces the
        ' text box.
        Using myInputValueDialog As New frmLoginInput("Please enter Login Code:", txtUsername.Text)
            Dim myDlgResult As DialogResult = myInputValueDialog.ShowDialog
            If myDlgResult = Windows.Forms.DialogResult.OK Then
                txtUsername.Text = myInputValueDialog.InputValue
            End If
        End Using
    End Sub

    Private Sub btnInputPass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputPass.Click
        ' The password uses frmInputValue rather than the frmLoginInput used for the login code,
        ' and only OK replaces the text.
        Using myInputValueDialog As New frmInputValue("Please enter Password:", txtPassword.Text)
            Dim myDlgResult As DialogResult = myInputValueDialog.ShowDialog
            If myDlgResult = Windows.Forms.DialogResult.OK Then
                txtPassword.Text = myInputValueDialog.InputValue
            End If
        End Using
    End Sub

    Private Sub pbSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSetting.Click
        ' frmSettings opens only after the admin password dialog returns OK.
        Using myAdminPass As New frmAdminPass
            Dim myDlgResult As DialogResult = myAdminPass.ShowDialog
            If myDlgResult = Windows.Forms.DialogResult.OK Then
                Dim myForm As New frmSettings
                myForm.ShowDialog()
            End If
        End Using
    End Sub

End Class
