Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Text


Public Class frmUpdateApp
#Region "Variables"
    ''' <summary>
    ''' Managed copy of the native SHELLEXECUTEINFO record. Being a class, it goes to ShellExecuteEx
    ''' by reference. The native side reads the fields by position, so they must stay in this order,
    ''' and the string fields carry raw pointers to memory that AllDone allocates.
    ''' </summary>
    Public Class SHELLEXECUTEEX
        Public cbSize As UInteger
        Public fMask As UInteger
        Public hwnd As IntPtr
        Public lpVerb As IntPtr
        Public lpFile As IntPtr
        Public lpParameters As IntPtr
        Public lpDirectory As IntPtr
        Public nShow As Integer
        Public hInstApp As IntPtr
        Public lpIDList As IntPtr
        Public lpClass As IntPtr
        Public hkeyClass As IntPtr
        Public dwHotKey As UInteger
        Public hIcon As IntPtr
        Public hProcess As IntPtr
    End Class
    ''' <summary>
    ''' All of these entry points come from coredll, so the calls run only where that Windows CE
    ''' library exists.
    ''' </summary>
    <DllImport("coredll", EntryPoint:="ShellExecuteEx")> _
    Public Shared Function ShellExecute(ByVal ex As SHELLEXECUTEEX) As Integer
    End Function
    <DllImport("coredll")> _
    Public Shared Function LocalAlloc(ByVal flags As Integer, ByVal size As Integer) As System.IntPtr
    End Function
    <DllImport("coredll")> _
    Public Shared Sub LocalFree(ByVal ptr As System.IntPtr)
    End Sub
    <DllImport("coredll")> _
    Public Shared Function GetCapture() As System.IntPtr
    End Function
    <DllImport("coredll")> _
    Public Shared Function MoveWindow(ByVal hWnd As System.IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal Width As Integer, ByVal Height As Integer, ByVal Repaint As Boolean) As System.IntPtr
    End Function
    <DllImport("coredll")> _
    Public Shared Function GetWindowLong(ByVal hWnd As System.IntPtr, ByVal nItem As Integer) As Integer
    End Function
    <DllImport("coredll")> _
    Public Shared Sub SetWindowLong(ByVal hWnd As System.IntPtr, ByVal nItem As Integer, ByVal nValue As Integer)
    End Sub

    Public Const GWL_STYLE As Integer = -16
    Public Const GWL_EXSTYLE As Integer = -20
    Public Const GWL_USERDATA As Integer = -21
    Public Const GWL_ID As Integer = -12
    Public Const WS_BORDER As Integer = &H800000
    Public Const WS_CAPTION As Integer = &HC00000

    ''' <summary>
    ''' When True, the form closes itself after a check finds nothing, after a failed check at load,
    ''' and after the downloaded file is launched.
    ''' </summary>
    Private m_blnAutoCloseForm As Boolean
    ''' <summary>
    ''' The file is saved beside the program (see GetCurrentDirectory), and FileMode.Create
    ''' overwrites any earlier download of the same name.
    ''' </summary>
    Private m_strDownloadFileName As String = "ValtatiaAppUpdate.cab"
    Private realSize As Size

    ''' <summary>
    ''' The check and the download share these fields, and each replaces m_req before starting.
    ''' m_resp keeps the last response so that AllDone can read its LastModified date.
    ''' </summary>
    Private m_req As HttpWebRequest
    Private m_resp As HttpWebResponse
    Private m_fs As FileStream
    Private dataBuffer() As Byte
    Private Const DataBlockSize As Integer = 65536 '65536 - 64K

    Private xmlConfig As Xml.XmlDocument
    ''' <summary>
    ''' These are hand-off fields: the network thread sets one, then Invoke runs the UI-side
    ''' overload that reads it. Invoke waits, so the value cannot be overwritten before it is shown.
    ''' </summary>
    Private m_Status As String
    Private m_EnableButton As Boolean
    ''' <summary>
    ''' Read once, when the form is built; later changes to the setting do not reach an open form.
    ''' </summary>
    Private m_UpdateUrl As String = g_AppSettings.SoftwareUpdateURL

#End Region 'Variables

#Region "Constructor"
    Public Sub New(ByVal blnAutoCloseForm As Boolean)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        m_blnAutoCloseForm = blnAutoCloseForm
    End Sub
#End Region 'Constructor

#Region "Cross Threading"
    '-----------------------------------------------
    'Progress Bar 
    '-----------------------------------------------
    Dim pbVal As Integer
    ''' <summary>
    ''' pbVal counts the bytes written so far and maxVal holds the response length. Both are written
    ''' on the network thread and read on the UI thread through Invoke.
    ''' </summary>
    Dim maxVal As Integer
    Sub UpdateProgressValue(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clamped because the byte count can pass the bar's maximum, for example when the length
        ' was -1 and the maximum was left unchanged.
        pbProgress.Value = Math.Min(pbVal, pbProgress.Maximum)
        Application.DoEvents()
    End Sub
    Sub SetProgressMax(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A response sent in chunks has no length (-1) and keeps the bar's own maximum.
        If maxVal >= 0 Then pbProgress.Maximum = maxVal
        Application.DoEvents()
    End Sub

    Private Sub CloseForm(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
        Application.DoEvents()
    End Sub
    Private Sub CloseSuccessForm(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Setting DialogResult closes a form shown with ShowDialog and returns OK to its caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Network callbacks call this, so it marshals the close onto the UI thread. Success means the
    ''' downloaded file was launched.
    ''' </summary>
    Private Sub CloseForm(Optional ByVal blnIsSuccess As Boolean = False)
        If blnIsSuccess Then
            Me.Invoke(New System.EventHandler(AddressOf CloseSuccessForm))
        Else
            Me.Invoke(New System.EventHandler(AddressOf CloseForm))
        End If
    End Sub

    Private Sub SetStatus(ByVal sender As Object, ByVal e As System.EventArgs)
        lblStatus.Text = m_Status
        Application.DoEvents()
    End Sub
    Private Sub SetStatus(ByVal Status As String)
        m_Status = Status
        lblStatus.Invoke(New System.EventHandler(AddressOf SetStatus))
    End Sub

    Private Sub EnableUpdateButton(ByVal sender As Object, ByVal e As System.EventArgs)
        btnUpdate.Visible = m_EnableButton
        Application.DoEvents()
    End Sub
    Private Sub EnableUpdateButton(ByVal blnEnable As Boolean)
        m_EnableButton = blnEnable
        Me.Invoke(New System.EventHandler(AddressOf EnableUpdateButton))
    End Sub

    ''' <summary>
    ''' This only starts the check; the answer arrives on another thread in ResponseReceivedCheck.
    ''' </summary>
    Private Sub CheckUpdate()
        m_req = DirectCast(WebRequest.Create(m_UpdateUrl), HttpWebRequest)
        m_req.BeginGetResponse(New AsyncCallback(AddressOf ResponseReceivedCheck), Nothing)
    End Sub
#End Region 'Cross Threading

#Region "Network Function"
    Private Sub AllDone(ByVal sender As Object, ByVal e As System.EventArgs)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        
        Dim strFullDownloadFileName As String = GetCurrentDirectory() & "\" & m_strDownloadFileName

        ' UTF-16 takes two bytes per character, plus two for the terminating null. A 10-character
        ' path needs 22 bytes, of which 20 are copied.
        Dim nBufferLen As Integer = strFullDownloadFileName.Length * 2 + 2
        ' &H40 asks LocalAlloc for zero-filled memory, which supplies the null terminator that the
        ' copy leaves out.
        Dim ptr As IntPtr = LocalAlloc(0 Or &H40, nBufferLen)
        Marshal.Copy(Encoding.Unicode.GetBytes(strFullDownloadFileName), 0, ptr, nBufferLen - 2)

        Dim ex As New SHELLEXECUTEEX
        ' Fifteen fields of 4 bytes each on a 32-bit device give 60.
        ex.cbSize = 60
        ex.dwHotKey = 0
        ex.fMask = 0
        ex.hIcon = IntPtr.Zero
        ex.hInstApp = IntPtr.Zero
        ex.hProcess = IntPtr.Zero
        ex.lpClass = IntPtr.Zero
        ex.lpDirectory = IntPtr.Zero
        ex.lpIDList = IntPtr.Zero
        ex.lpParameters = IntPtr.Zero
        ' A null verb runs the file's default action, so the downloaded cab is opened by whatever
        ' the system associates with that file type.
        ex.lpVerb = IntPtr.Zero
        ex.nShow = 1

        ex.lpFile = ptr
        ShellExecute(ex)
        LocalFree(ptr)


        ' Recording the server's date makes the next check report no update until the file on the
        ' server changes.
        g_AppSettings.SoftwareUpdateDate = m_resp.LastModified
        g_AppSettings.SaveSettings()

        If m_blnAutoCloseForm Then
            CloseForm(True)
        End If

    End Sub

    ''' <summary>
    ''' Runs on a callback thread, so every screen change goes through the Invoke helpers. Only the
    ''' Last-Modified header is compared; no body is read and the response is closed at once.
    ''' </summary>
    Public Sub ResponseReceivedCheck(ByVal res As IAsyncResult)
        Try
            m_resp = DirectCast(m_req.EndGetResponse(res), HttpWebResponse)

            Dim dtLastModified As DateTime = m_resp.LastModified
            m_resp.Close()
            ' Equal dates count as up to date.
            If dtLastModified > g_AppSettings.SoftwareUpdateDate Then
                SetStatus("There is an update available. " & vbNewLine & "Do you want to update it?")

                EnableUpdateButton(True)
            Else
                SetStatus("There are no updates available")
                If m_blnAutoCloseForm Then
                    CloseForm()
                End If
            End If
        Catch ex As WebException
            ' Only web errors are caught here, and the form stays open even when auto-close is
            ' set.
            MessageBox.Show("Failed to check update: " & ex.Message.ToString, "")
        End Try
    End Sub

    Public Sub ResponseReceivedUpdate(ByVal res As IAsyncResult)
        Try
            m_resp = DirectCast(m_req.EndGetResponse(res), HttpWebResponse)
        Catch ex As WebException
            MessageBox.Show(ex.Message, "Error")
            Exit Sub
        End Try

        ' A VB array bound is the last index, so this holds 65537 bytes; each read asks for at
        ' most DataBlockSize of them.
        dataBuffer = New Byte(DataBlockSize) {}
        maxVal = m_resp.ContentLength
        pbProgress.Invoke(New System.EventHandler(AddressOf SetProgressMax))

        m_fs = New FileStream(GetCurrentDirectory() & "\" & m_strDownloadFileName, FileMode.Create)

        ' Starts the read chain: OnDataRead writes each block and starts the next read, until a
        ' read returns zero bytes.
        m_resp.GetResponseStream.BeginRead(dataBuffer, 0, DataBlockSize, New AsyncCallback(AddressOf OnDataRead), Me)
    End Sub

    Public Sub OnDataRead(ByVal res As IAsyncResult)
        Try
            Dim nBytes As Integer = m_resp.GetResponseStream.EndRead(res)

            ' The write comes before the end check; a zero-byte read writes nothing.
            m_fs.Write(dataBuffer, 0, nBytes)

            pbVal = pbVal + nBytes
            pbProgress.Invoke(New System.EventHandler(AddressOf UpdateProgressValue))

            If nBytes > 0 Then
                m_resp.GetResponseStream.BeginRead(dataBuffer, 0, DataBlockSize, New AsyncCallback(AddressOf OnDataRead), Me)
            Else
                m_fs.Close()
                m_fs = Nothing
                ' Frees the connection; AllDone reads only the response's headers.
                m_resp.GetResponseStream.Close()

                ' AllDone launches the file, so it runs on the UI thread only after the file is
                ' complete and closed.
                Me.Invoke(New System.EventHandler(AddressOf AllDone))
            End If
        Catch ex As Exception
            ' This runs on a network thread: a failed read or a closed screen ends the download
            ' here, with the file closed.
            If m_fs IsNot Nothing Then m_fs.Close()
            MessageBox.Show(ex.GetBaseException().Message, "Error")
        End Try
    End Sub
#End Region 'Network Function

#Region "Events"

    Private Sub frmUpdateApp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Only errors thrown while starting the request land in this Catch. Failures of the
            ' response itself surface in ResponseReceivedCheck.
            CheckUpdate()
        Catch ex As Exception
            MessageBox.Show("Failed to check update: " & ex.Message, "")

            If m_blnAutoCloseForm Then
                CloseForm()
            End If
        End Try
    End Sub
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        pbProgress.Visible = True
        SetStatus("Downloading new update...")
        ' Hiding the button keeps a second click from starting a second download into the same
        ' file.
        EnableUpdateButton(False)
        Application.DoEvents()

        ' A new request is needed because the check's request already has its response. Both fetch
        ' the same URL, but the check reads only the headers.
        m_req = DirectCast(WebRequest.Create(m_UpdateUrl), HttpWebRequest)
        m_req.BeginGetResponse(New AsyncCallback(AddressOf ResponseReceivedUpdate), Nothing)

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes a form shown with ShowDialog without changing the saved update date.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

#End Region 'Events

#Region "Functions"
    Private Function GetCurrentDirectory() As String
        ' Returns the directory of the running program's first module, so the download lands
        ' beside the executable.
        Return Path.GetDirectoryName((Assembly.GetExecutingAssembly.GetModules()(0)).FullyQualifiedName)
    End Function
#End Region 'Functions

End Class
