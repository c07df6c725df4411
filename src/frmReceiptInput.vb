' Records one goods-receipt line: an item chosen by scanning a barcode, typing its code or picking
' it from a search form, plus a quantity, unit of measure and date. Scan results arrive through
' clsMotorolaAPI callbacks, are marshalled onto the UI thread and go through HandleData into
' ProceedBarcode, the same lookup that typed codes use. The lookup fills the item labels, and
' btnAddItem_Click reads those labels rather than the text box, so an item must be looked up
' before it can be added. The scanner is set up on Load, paused on Deactivate, resumed on
' Activated, rebuilt around the search dialog and released on Closing. A confirmed entry is
' appended to the shared g_listLoadReceipt and the form returns DialogResult OK.
Imports System.Data.SqlServerCe
Imports System.Data
Imports System.ComponentModel
Imports Symbol.Barcode

Public Class frmReceiptInput
  ''' <summary>
  ''' True only after InitReader succeeds; DisposeScanner checks it so that detach and terminate
  ''' calls are made only on a reader that started.
  ''' </summary>
  Private m_isReaderInitiated As Boolean = False
    ''' <summary>
    ''' Stays Nothing unless g_strDevice is "Motorola", so Activated and Deactivate do nothing on
    ''' other devices.
    ''' </summary>
    Dim m_myScanAPI As clsMotorolaAPI = Nothing
    ''' <summary>
    ''' The delegates are kept in fields so that the same instance can be attached, attached again
    ''' on Activated, and passed to Me.Invoke for marshalling.
    ''' </summary>
    Dim m_myReadNotifyHandler As EventHandler = Nothing
    Dim m_myStatusNotifyHandler As EventHandler = Nothing

    ''' <summary>
    ''' The steps run in this order: create and initialise the reader, attach the status handler,
    ''' start a read, then attach the read handler. If InitReader fails, it warns and returns before
    ''' any handler is attached.
    ''' </summary>
    Private Sub InitialScanner()
        Dim strDevice As String = g_strDevice

        Select Case strDevice
            Case "Motorola"
                m_myScanAPI = New clsMotorolaAPI
                m_isReaderInitiated = m_myScanAPI.InitReader

                If m_isReaderInitiated = False Then
                    MessageBox.Show("The scanner has not been initialized. Please re-start applicaiton")
                    Exit Sub
                End If

                'This is the code to display DataWedge status notificaiton to update UI.
                m_myStatusNotifyHandler = AddressOf myReader_StatusNotify
                m_myScanAPI.AttachStatusNotify(m_myStatusNotifyHandler)

                'This is the code to start reading 
                m_myScanAPI.StartRead(False)

                'This is the code to attach a call back which gets fired when a bar code is decoded
                m_myReadNotifyHandler = AddressOf myReader_ReadNotify 'set the address of our read event handler to the Read Notify of the clsMotorolaAPI class
                m_myScanAPI.AttachReadNotify(m_myReadNotifyHandler)
        End Select
    End Sub

    ''' <summary>
    ''' Both callbacks are detached before TermReader. It is called before the search dialog opens
    ''' and when the form closes.
    ''' </summary>
    Private Sub DisposeScanner()
        If m_isReaderInitiated = False Then Exit Sub

        Dim strDevice As String = g_strDevice

        Select Case strDevice
            Case "Motorola"
                m_myScanAPI.DetachReadNotify()
                m_myScanAPI.DetachStatusNotify()
                m_myScanAPI.TermReader()
        End Select

    End Sub

    ' This callback hander takes care of updating the UI with Current Status of the DataWedge.
    ' When DataWedge changes its status like suspending a scanner, a STATUS Notification Intent
    ' is sent out and this handler gets updated with the new status whether DataWedge is enabled 
    ' or disabled or suspended.
    ' Also demonstarted here is how to SUSPEND and RESUME a scanner.

    Private Sub myReader_StatusNotify(ByVal Sender As Object, ByVal e As EventArgs)

        ' Notifications can arrive off the UI thread. Invoke calls this method again on the UI
        ' thread with the same arguments, where InvokeRequired is False and the Else branch runs.
        If Me.InvokeRequired = True Then
            Me.Invoke(m_myStatusNotifyHandler, New Object() {Sender, e})
        Else

            Dim tmpNewStatus As BarcodeStatus = m_myScanAPI.Reader.GetNextStatus

            Select Case tmpNewStatus.State
                Case States.Enabled

                    ' The read is restarted only when the scanner goes from Suspending to Enabled.
                    ' Other transitions only update prevState.
                    If prevState = States.Suspending Then
                        'This is the code to start reading once the scanner got enabled after being suspended.
                        m_myScanAPI.StopRead()
                        m_myScanAPI.StartRead(False)
                    End If
                Case States.Enabling

                Case States.Suspending

            End Select

            ' Saved so that the next notification can compare its state with this one.
            prevState = tmpNewStatus.State
        End If
    End Sub

    ''' <summary>
    ''' Last state seen by myReader_StatusNotify. It is used there to tell when an Enabled state
    ''' follows Suspending.
    ''' </summary>
    Dim prevState As States = States.SUSPEND
    ''' <summary>
    ''' Each decode result is handled here. SUCCESS and READTIMEOUT start a new read straight away;
    ''' DEVICEFAILURE and READINCOMPATIBLE stop the read before starting it again. CANCELED does
    ''' nothing. Any other result shows a message and does not start a new read.
    ''' </summary>
    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
        If Me.InvokeRequired = True Then
            Me.Invoke(m_myReadNotifyHandler, New Object() {Sender, e})
        Else
            Dim tmpReaderData As ReaderData = m_myScanAPI.Reader.GetNextReaderData
            Dim tmpResults As Symbol.Results = tmpReaderData.Result
            Select Case tmpResults
                Case Symbol.Results.SUCCESS
                    HandleData(tmpReaderData)
                    m_myScanAPI.StartRead(False)
                Case Symbol.Results.E_SCN_READTIMEOUT
                    m_myScanAPI.StartRead(False)
                Case Symbol.Results.CANCELED

                Case Symbol.Results.E_SCN_DEVICEFAILURE
                    m_myScanAPI.StopRead()
                    m_myScanAPI.StartRead(False)
                Case Symbol.Results.E_SCN_READINCOMPATIBLE
                    m_myScanAPI.StopRead()
                    m_myScanAPI.StartRead(False)
                Case Else
                    Dim strMessage As String = "Read Failed" & vbLf & "Result = " + tmpReaderData.Result.ToString
                    MessageBox.Show(strMessage)
            End Select
        End If
    End Sub

    'This function handles the data if we are in Continuous Mode
    Private Sub HandleContinuousData(ByVal TheReaderData As Symbol.Barcode.ReaderData)

    End Sub

    'This function handles the bar code data and puts them in the appropriate controls
    Private Sub HandleData(ByVal TheReaderData As Symbol.Barcode.ReaderData)
        ' The scanned text goes into txtItemCode first, so that a typed code and a scanned code
        ' reach ProceedBarcode the same way.
        txtItemCode.Text = TheReaderData.Text

        ProceedBarcode(txtItemCode.Text.Trim)

        ' The quantity is reset to 0 and selected, so the user's first keystroke replaces it.
        txtReceiptQty.Text = 0
        txtReceiptQty.Focus()
        txtReceiptQty.SelectAll()

    End Sub

    ''' <summary>
    ''' Blank or whitespace-only IDs do nothing. The row count from GetItemSQL decides the path. One
    ''' row fills the controls directly. Several rows open frmSelectBin, and cancelling it keeps the
    ''' previous values. No rows clear the code and show "Unknown", so btnAddItem_Click then rejects
    ''' the entry because lblItemCode is empty.
    ''' </summary>
    Private Sub ProceedBarcode(ByVal strItemID As String)
        Try
            If strItemID.Trim.Length > 0 Then
                lblStatus.Visible = True
                ' DoEvents lets the status label paint before the blocking query runs.
                Application.DoEvents()

                Dim dtItem As DataTable = clsDBItem.GetItemSQL(strItemID, "")
                Dim intCount As Integer = dtItem.Rows.Count
                If intCount = 1 Then
                    Dim row As DataRow
                    row = dtItem.Rows(0)

                    ' The text box is overwritten with the ItemID from the row, so it shows the
                    ' stored code rather than exactly what was entered.
                    txtItemCode.Text = row.Item("ItemID")
                    lblItemCode.Text = row.Item("ItemID")
                    lblItemDesc.Text = row.Item("ItemDesc")

                    row = Nothing

                ElseIf intCount > 1 Then
                    Using objSelectItem As New frmSelectBin(dtItem, True)
                        If objSelectItem.ShowDialog = DialogResult.OK Then
                            txtItemCode.Text = objSelectItem.ItemID
                            lblItemCode.Text = objSelectItem.ItemID
                            lblItemDesc.Text = objSelectItem.ItemDescription
                        End If
                    End Using
                Else
                    txtItemCode.Text = ""
                    lblItemCode.Text = ""
                    lblItemDesc.Text = "Unknown"
                    txtReceiptQty.Text = "0"
                End If

                lblStatus.Visible = False
                Application.DoEvents()
            End If

        Catch ex As Exception
            ' The status label is hidden before the message box appears, so it is not left showing
            ' after a failed lookup.
            lblStatus.Visible = False
            Application.DoEvents()
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
    End Sub

    Private Sub frmReceiptInput_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtpReceiptDate.Value = DateTime.Now

        ' The unit list comes from the shared g_dtUOM table, and "EA" is selected by its text as
        ' the default.
        cboUOM.DataSource = g_dtUOM
        cboUOM.DisplayMember = "UnitOfMeasure"
        cboUOM.ValueMember = "UnitOfMeasure"
        cboUOM.Text = "EA"

        Try
            ' Scanner errors are caught here so that the form still opens for manual entry.
            InitialScanner()
        Catch ex As Exception
            MessageBox.Show("InitialScanner: " & ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbExit.Click
        ' The first button, Yes, is the default, so pressing Enter confirms the close.
        If MessageBox.Show("Are you sure?", "Closing form?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub btnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        ' The item ID and description are read from the labels, which only a lookup fills, not
        ' from the editable text box.
        Dim strItemID As String = lblItemCode.Text.Trim
        Dim strItemDesc As String = lblItemDesc.Text.Trim
        Dim strReceiptQty As String = txtReceiptQty.Text.Trim

        If strItemID.Length = 0 Then
            MessageBox.Show("Please select Item!", "Warning")
            txtItemCode.Focus()
            txtItemCode.SelectAll()
            Exit Sub
        End If

        If strReceiptQty.Length = 0 Then
            MessageBox.Show("Please enter Receipt Qty!", "Warning")
            txtReceiptQty.Focus()
            txtReceiptQty.SelectAll()
            Exit Sub
        End If

        ' A quantity that parses to zero, such as "0" or "0.0", is rejected in the same way as an
        ' empty one.
        Dim decReceiptQty As Decimal = clsMethods.ParseDecimal(strReceiptQty)
        If decReceiptQty = 0 Then
            MessageBox.Show("Please enter Receipt Qty!", "Warning")
            txtReceiptQty.Focus()
            txtReceiptQty.SelectAll()
            Exit Sub
        End If

        ' Each ChrW(13) & ChrW(10) pair is a CR LF line break in the confirmation text.
        If (MessageBox.Show("Are you sure want to add this item?" & ChrW(13) & ChrW(10) & ChrW(13) & ChrW(10) & "ItemID: " & strItemID & ChrW(13) & ChrW(10) & "Desc: " & strItemDesc & ChrW(13) & ChrW(10) & "Receipt Qty: " & strReceiptQty, "Adding Item", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes) Then

            Dim obj As New clsLoadReceipt
            With obj
                .ItemID = lblItemCode.Text.Trim
                .ItemDesc = lblItemDesc.Text.Trim
                ' The quantity is stored as the trimmed text, not as the parsed decimal, and the
                ' date is stored as a "yyyy/MM/dd" string.
                .ReceiptQty = txtReceiptQty.Text.Trim
                .UOM = cboUOM.Text
                .ReceiptDate = dtpReceiptDate.Value.ToString("yyyy/MM/dd")
            End With
            g_listLoadReceipt.Items.Add(obj)

            ' Setting DialogResult closes the modal form and reports OK to the caller. Answering
            ' No leaves the form open.
            Me.DialogResult = DialogResult.OK
        End If

    End Sub

    Private Sub txtItemCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemCode.KeyUp
        ' Pressing Enter with any text runs the same lookup as a scan, then moves focus to the
        ' quantity.
        If e.KeyCode = Keys.Enter And (txtItemCode.Text.Length > 0) Then
            ProceedBarcode(txtItemCode.Text.Trim)

            txtReceiptQty.Focus()
            txtReceiptQty.SelectAll()
        End If
    End Sub

    Private Sub btnSearchItemCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchItemCode.Click
        Try
            ' The reader is torn down while frmItems is shown and rebuilt by InitialScanner
            ' afterwards, whether or not an item was picked.
            DisposeScanner()
            Using objFrm As New frmItems(True)
                If objFrm.ShowDialog() = DialogResult.OK Then
                    Me.txtItemCode.Text = objFrm.ItemID
                    Me.lblItemCode.Text = objFrm.ItemID
                    Me.lblItemDesc.Text = objFrm.ItemDescription

                    txtReceiptQty.Focus()
                    txtReceiptQty.SelectAll()
                End If
            End Using
            InitialScanner()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
    End Sub

    Private Sub txtReceiptQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReceiptQty.KeyPress
        ' Allows digits (codes 48 to 57), Enter (13), Backspace (8) and "." (46). Every other
        ' character is swallowed by setting Handled.
        If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) AndAlso Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 8 AndAlso Asc(e.KeyChar) <> 46 Then
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub

    Private Sub frmReceiptInput_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' Errors during scanner release are ignored so that they cannot stop the form from
            ' closing.
            DisposeScanner()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmReceiptInput_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If m_myScanAPI Is Nothing Then Exit Sub
        ' Reverses Deactivate: it clears the background flag, starts reading and attaches the
        ' status handler again. The read handler stays attached throughout.
        m_myScanAPI.isBackground = False
        m_myScanAPI.StartRead(False)
        m_myScanAPI.AttachStatusNotify(m_myStatusNotifyHandler)
    End Sub

    Private Sub frmReceiptInput_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        If m_myScanAPI Is Nothing Then Exit Sub
        ' Reading stops and status notifications are detached while another window has focus.
        m_myScanAPI.StopRead()
        m_myScanAPI.isBackground = True
        m_myScanAPI.DetachStatusNotify()
    End Sub
End Class
