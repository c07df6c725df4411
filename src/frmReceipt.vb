' Runs a goods-receipt screen: the user fills in a site, an order ID (typed, entered through a
' dialog or scanned), an order type, a due date and a ship-to code, and builds a list of lines
' held in the shared g_listLoadReceipt. When g_strDevice is "Motorola", the scanner is set up on
' load. It is stopped while the form is inactive or while the add-item dialog is open, and torn
' down on closing. Each successful scan replaces the order ID. Saving validates the header, checks
' the ship-to against the database, writes one CSV row per line to LoadReceipt.csv under the
' export folder, then clears the lines and resets the header fields. The grid is rebound to an
' array built from the list after every change, so it has to be reassigned whenever the list
' changes.
Imports System.Text

Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Imports Symbol.Barcode
Imports System.ComponentModel

Public Class frmReceipt

    ''' <summary>
    ''' Set only from InitReader's result. DisposeScanner detaches handlers and terminates the
    ''' reader only while this is True, so a reader that failed to start is not torn down.
    ''' </summary>
    Private m_isReaderInitiated As Boolean = False

    'Create MotorolaDevice
    Private m_myScanAPI As clsMotorolaAPI = Nothing
    ' Create EventHandlers for events Read and Status.
    Private m_myReadNotifyHandler As EventHandler = Nothing
    Private m_myStatusNotifyHandler As EventHandler = Nothing

    Private m_FormActivatedEventHandler As EventHandler = Nothing
    Private m_myFormDeactivatedEventHandler As EventHandler = Nothing

#Region "Scanner Methods and Event Handlers"

    ''' <summary>
    ''' Acts only when g_strDevice is "Motorola". Any other value leaves m_myScanAPI as Nothing,
    ''' which makes the Activated and Deactivate handlers return at once. Each call builds a new
    ''' clsMotorolaAPI in place of the old one, so DisposeScanner has to run first when the scanner
    ''' is rebuilt, as btnAddItem_Click does. The status handler is attached before the first
    ''' StartRead and the read handler after it.
    ''' </summary>
    Private Sub InitialScanner()
        ' Do all of the scanner code that would normally go in Form Load() here.  
        ' Call this sub when the form is completely loaded or when appropriate.
        Select Case g_strDevice
            Case "Motorola"
                m_myScanAPI = New clsMotorolaAPI
                ''''''''''''''''''''''''''''
                ' Initialize the reader
                ''''''''''''''''''''''''''''
                m_isReaderInitiated = m_myScanAPI.InitReader()

                If m_isReaderInitiated = False Then
                    MessageBox.Show("The scanner has not been initialized. Please re-start applicaiton")
                Else
                    ''''''''''''''''''''''''''''
                    'Create the event handler
                    ''''''''''''''''''''''''''''
                    m_myStatusNotifyHandler = New EventHandler(AddressOf myReader_StatusNotify)
                    ''''''''''''''''''''''''''''''''''''
                    ' Attach status notify handler
                    ''''''''''''''''''''''''''''''''''''
                    m_myScanAPI.AttachStatusNotify(m_myStatusNotifyHandler)
                    ''''''''''''''''''''''''''''''''
                    ' Start the read
                    ''''''''''''''''''''''''''''''''
                    m_myScanAPI.StartRead(False)

                    ''''''''''''''''''''''''''''
                    'Create the event handler
                    ''''''''''''''''''''''''''''
                    m_myReadNotifyHandler = New EventHandler(AddressOf myReader_ReadNotify)
                    ''''''''''''''''''''''''''''''''''''
                    ' Attach read notify handler
                    ''''''''''''''''''''''''''''''''''''
                    m_myScanAPI.AttachReadNotify(m_myReadNotifyHandler)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Detaches both notify handlers before TermReader. m_myScanAPI itself is kept, not set to
    ''' Nothing.
    ''' </summary>
    Private Sub DisposeScanner()
        ' Do the scanner code that would normally go in a Form Closing() Event here.
        ' Call this sub when the form is closing or when appropriate.
        If m_isReaderInitiated = True Then

            Dim strDevice As String = g_strDevice
            Select Case strDevice
                Case "Motorola"
                    m_myScanAPI.DetachReadNotify()
                    m_myScanAPI.DetachStatusNotify()
                    m_myScanAPI.TermReader()
            End Select
        End If
    End Sub

    ' Create the new status notify event handler.
    Private prevState As Symbol.Barcode.States = Symbol.Barcode.States.SUSPEND
    ''' <summary>
    ''' When raised off the UI thread, it re-invokes itself on the UI thread through the stored
    ''' delegate with the same arguments. On the UI thread it pulls one status from the reader and
    ''' compares it with prevState, which starts at SUSPEND.
    ''' </summary>
    Private Sub myReader_StatusNotify(ByVal Sender As Object, ByVal e As EventArgs)

        ' Add your scanner code here.
        If Me.InvokeRequired Then
            ' Windows will call the  OnStatus event handler on the UI 
            ' thread using the following method
            Me.Invoke(m_myStatusNotifyHandler, New Object() {Sender, e})
        Else
            ''''''''''''''''''''''''''
            'Check for states
            ''''''''''''''''''''''''''
            Dim stat As Symbol.Barcode.BarcodeStatus
            stat = m_myScanAPI.Reader.GetNextStatus()
            Select Case stat.State

                Case Symbol.Barcode.States.ACQUIRE 'You may want to do something when reader goes from disable to enable.
                    ' Only a move from SUSPENDED straight to ACQUIRE restarts the pending read
                    ' (stop, then start). Other moves into ACQUIRE, and the READY and SUSPENDED
                    ' cases, do nothing.
                    If prevState = Symbol.Barcode.States.SUSPENDED Then
                        m_myScanAPI.StopRead()
                        m_myScanAPI.StartRead(False)
                    End If
                    ''''''''''''''''''''''''''''

                Case Symbol.Barcode.States.READY 'You may want to do something when reader goes from disable to enable.


                Case Symbol.Barcode.States.SUSPENDED 'You may want to do something when reader goes from enable to disable.

            End Select
            ' Updated after every status, so each comparison is against the status just before it.
            prevState = stat.State
        End If


    End Sub

    ''' <summary>
    ''' Marshals to the UI thread in the same way as the status handler. Each read yields one
    ''' result, and a new StartRead(False) is issued after a success, a timeout, a device failure or
    ''' an incompatible read. After a cancel or any other failure, no new read is started here.
    ''' </summary>
    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(m_myReadNotifyHandler, New Object() {Sender, e})
        Else
            ''''''''''''''''''''''''''''''''''
            'Get the data from the next read
            ''''''''''''''''''''''''''''''''''
            Dim myData As ReaderData
            myData = m_myScanAPI.Reader.GetNextReaderData()

            Dim myResult As Symbol.Results
            myResult = myData.Result

            If myResult = Symbol.Results.SUCCESS Then
                HandleData(myData)
                m_myScanAPI.StartRead(False)
            Else
                ' A timeout restarts the read and a cancel is ignored. A device failure or an
                ' incompatible read stops and then restarts. Any other failure is shown to the user.
                If myResult = Symbol.Results.E_SCN_READTIMEOUT Then
                    m_myScanAPI.StartRead(False)
                ElseIf myResult = Symbol.Results.E_SCN_READCANCELLED Then
                Else
                    If myResult = Symbol.Results.E_SCN_DEVICEFAILURE Then
                        m_myScanAPI.StopRead()
                        m_myScanAPI.StartRead(False)
                    ElseIf myResult = Symbol.Results.E_SCN_READINCOMPATIBLE Then
                        m_myScanAPI.StopRead()
                        m_myScanAPI.StartRead(False)
                    Else
                        Dim strInf As String = "Read Failed" + ControlChars.Lf + "Result = " + myData.Result.ToString()
                        MessageBox.Show(strInf)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub HandleContinuousData(ByVal TheReaderData As ReaderData)

    End Sub

    ''' <summary>
    ''' The scanned text replaces the whole order ID rather than appending to it, and the first tab
    ''' is brought to the front so the user sees the filled field.
    ''' </summary>
    Private Sub HandleData(ByVal TheReaderData As ReaderData)

        txtOrderID.Text = TheReaderData.Text

        tabControlMain.SelectedIndex = 0

    End Sub

#End Region

    ''' <summary>
    ''' Two separate Try blocks, so a failure while loading data (for example the UOM query) still
    ''' lets the scanner and the activation handlers be set up.
    ''' </summary>
    Private Sub frmReceipt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            txtSiteID.Text = g_strDefaultSiteID
            txtPurchaseSiteID.Text = g_strDefaultSiteID
            ' A fresh list replaces whatever the shared global held, so lines left by an earlier
            ' open of this form are dropped.
            g_listLoadReceipt = New clsLoadReceiptList
            g_dtUOM = clsDBUOM.GetUOMSQL()
            cboOrderType.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try

        Try
            ' Initial ScannerCode
            InitialScanner()

            ' The delegates are kept in fields so that the RemoveHandler calls in
            ' frmReceipt_Closing remove the same instances that were added here.
            m_FormActivatedEventHandler = New EventHandler(AddressOf frmReceipt_Activated)
            AddHandler Me.Activated, m_FormActivatedEventHandler

            m_myFormDeactivatedEventHandler = New EventHandler(AddressOf frmReceipt_Deactivate)
            AddHandler Me.Deactivate, m_myFormDeactivatedEventHandler

        Catch ex As Exception
            MessageBox.Show("InitialScanner: " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Exceptions are swallowed so that a scanner teardown failure cannot block the form from
    ''' closing.
    ''' </summary>
    Private Sub frmReceipt_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        Try
            DisposeScanner()
            RemoveHandler Me.Activated, m_FormActivatedEventHandler
            RemoveHandler Me.Deactivate, m_myFormDeactivatedEventHandler
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Undoes frmReceipt_Deactivate: it clears background mode, starts a read and reattaches the
    ''' status handler. The read handler stays attached throughout.
    ''' </summary>
    Private Sub frmReceipt_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_myScanAPI Is Nothing Then Exit Sub
        m_myScanAPI.isBackground = False
        m_myScanAPI.StartRead(False)
        m_myScanAPI.AttachStatusNotify(m_myStatusNotifyHandler)
    End Sub

    ''' <summary>
    ''' Stops the pending read before detaching status notifications, so no scan is taken while
    ''' another window has focus.
    ''' </summary>
    Private Sub frmReceipt_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_myScanAPI Is Nothing Then Exit Sub
        m_myScanAPI.StopRead()
        m_myScanAPI.isBackground = True
        m_myScanAPI.DetachStatusNotify()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbExit.Click
        If MessageBox.Show("Are you sure?", "Closing form?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The scanner is torn down before the dialog opens and rebuilt after it closes, whatever the
    ''' result. On OK the grid is rebound from g_listLoadReceipt; otherwise the grid is left as it
    ''' was.
    ''' </summary>
    Private Sub btnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        Using objfrmReceiptInput As New frmReceiptInput
            DisposeScanner()
            If objfrmReceiptInput.ShowDialog = Windows.Forms.DialogResult.OK Then
                dgItem.DataSource = g_listLoadReceipt.Items.ToArray()
            End If
            InitialScanner()
        End Using
    End Sub

    Private Sub btnRemoveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveItem.Click
        Dim strItemID, strItemDesc As String
        Dim intSelectedIndex As Integer = dgItem.CurrentRowIndex
        ' Returns early when no row is current or the bound source is empty, so the item lookups
        ' below never index an empty grid.
        If intSelectedIndex < 0 OrElse dgItem.BindingContext(dgItem.DataSource).Count = 0 Then
            Exit Sub
        End If
        Try
            strItemID = dgItem.Item(dgItem.CurrentRowIndex, 0).ToString
            strItemDesc = dgItem.Item(dgItem.CurrentRowIndex, 1).ToString

            If MessageBox.Show("Are you sure want to remove this item?" & vbCrLf & vbCrLf & _
                                "Item ID: " & strItemID & vbCrLf & _
                                "Desc: " & strItemDesc, "Remove Item", MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                ' The grid row index is used directly as the list index, which holds because the
                ' grid shows an array built from the list in the same order. For example,
                ' selecting the third row gives index 2 and removes the third list item.
                g_listLoadReceipt.Items.RemoveAt(intSelectedIndex)
                dgItem.DataSource = g_listLoadReceipt.Items.ToArray()
                dgItem.Refresh()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checks each field in turn and stops at the first missing or invalid one, showing a warning.
    ''' Nothing is written until the user confirms.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strSiteID As String = txtSiteID.Text.Trim
        Dim strOrderID As String = txtOrderID.Text.Trim
        Dim strOrderType As String = cboOrderType.Text
        Dim strOrderTypeToSave As String = ""
        Dim strDueDate As String = ""
        Dim strFromSiteID As String = txtPurchaseSiteID.Text.Trim
        Dim strShipTo As String = txtShipTo.Text.Trim

        If strOrderID.Length = 0 Then
            MessageBox.Show("Please enter Order ID", "Warning")
            Exit Sub
        End If

        If strOrderType.Length = 0 Then
            MessageBox.Show("Please choose Order Type", "Warning")
            Exit Sub
        Else
            ' Maps the combo position to a code: 0 is "PO", 1 is "RT" and 2 is "TO". Any other
            ' index leaves the code empty in the saved rows.
            Select Case cboOrderType.SelectedIndex
                Case 0
                    strOrderTypeToSave = "PO"
                Case 1
                    strOrderTypeToSave = "RT"
                Case 2
                    strOrderTypeToSave = "TO"
            End Select
        End If

        strDueDate = dtpDueDate.Value.ToString("yyyy/MM/dd")
        If strDueDate.Length = 0 Then
            MessageBox.Show("Please choose Due Date", "Warning")
            Exit Sub
        End If

        If strShipTo.Length = 0 Then
            MessageBox.Show("Please enter Ship To", "Warning")
            Exit Sub
        End If

        ' The ship-to code is checked against the database only here. On failure the text is
        ' focused and selected so it can be retyped directly.
        If clsDBShipTo.CheckShipToSQL(strShipTo) = False Then
            MessageBox.Show("Invalid Ship To Code", "Warning")
            txtShipTo.Focus()
            txtShipTo.SelectAll()
            Exit Sub
        End If

        If g_listLoadReceipt.Items.Count = 0 Then
            MessageBox.Show("There is no Order line for this transaction. Please enter at least one.", "Warning")
            Exit Sub
        End If

        If MessageBox.Show("Are you sure want to save and finish this transaction?", "Finish transaction", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.Yes Then
            Exit Sub
        End If

        'Save transaction here
        Dim sbLine As New StringBuilder
        Dim strLine As String

        'Write detail
        Dim intLineNo As Integer = 0
        ' Line numbers start at 1 and follow list order. Two items give rows numbered 1 and 2, and
        ' both rows repeat the same header values.
        For Each objLoadReceipt As clsLoadReceipt In g_listLoadReceipt.Items
            intLineNo += 1
            strLine = ""
            ' The row has 21 fields: site, due date, order, line no, from site, ship to, qty, UOM,
            ' receipt date, "ALL", eight empty fields, item ID, order type and a trailing empty
            ' field. Typed or scanned values are quoted when they hold a comma.
            strLine += clsMethods.CSVField(strSiteID) & ","
            strLine += strDueDate & ","
            strLine += clsMethods.CSVField(strOrderID) & ","
            strLine += intLineNo.ToString & ","
            strLine += clsMethods.CSVField(strFromSiteID) & ","
            strLine += clsMethods.CSVField(strShipTo) & ","
            ' Quantity, UOM, receipt date and item ID are written as they are, without passing
            ' through CSVField.
            strLine += objLoadReceipt.ReceiptQty & ","
            strLine += objLoadReceipt.UOM & ","
            strLine += objLoadReceipt.ReceiptDate & ","
            strLine += "ALL" & ","
            strLine += "" & ","
            strLine += "" & ","
            strLine += "" & ","
            strLine += "" & ","
            strLine += "" & ","
            strLine += "" & ","
            strLine += "" & ","
            strLine += "" & ","
            strLine += objLoadReceipt.ItemID & ","
            strLine += strOrderTypeToSave & ","
            strLine += ""

            ' AppendLine ends each row with a line terminator, so the file gets one record per
            ' item.
            sbLine.AppendLine(strLine)
        Next objLoadReceipt

        If sbLine.ToString.Trim.Length > 0 Then
            Try
                ' The path is built by plain concatenation of the export root, the receipt folder
                ' and the file name.
                Dim strFilePath As String = g_strExportFolderRootPath & g_strExportFolderReceipt & "\LoadReceipt.csv"
                ' A failed write is shown and the lines stay, so the transaction can be saved again.
                clsMethods.CreateCSVFileUNCPath(sbLine.ToString, strFilePath, True)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error")
                Exit Sub
            End Try
        End If

        'Reset form to first
        g_listLoadReceipt.Items.Clear()
        dgItem.DataSource = g_listLoadReceipt.Items.ToArray()
        dgItem.Refresh()

        txtOrderID.Text = ""
        cboOrderType.SelectedIndex = 0
        dtpDueDate.Value = Date.Now
        txtShipTo.Text = ""

        tabControlMain.SelectedIndex = 0
    End Sub

    Private Sub btnSearchShipTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchShipTo.Click
        Try
            ' On OK the chosen code is copied into the ship-to field. It is not validated until
            ' save.
            Using objfrmShipTos As New frmShipTos(True)
                If objfrmShipTos.ShowDialog = Windows.Forms.DialogResult.OK Then
                    txtShipTo.Text = objfrmShipTos.ShipToCode
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnInputOrderID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputOrderID.Click
        ' The dialog opens prefilled with the current order ID. Cancelling leaves the field
        ' unchanged.
        Using objfrmInputValue As New frmInputValue("Please enter Order ID:", txtOrderID.Text)
            If objfrmInputValue.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtOrderID.Text = objfrmInputValue.InputValue
            End If
        End Using
    End Sub

End Class
