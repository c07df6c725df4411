' Records one stock movement for the list in g_listLoadRic. The constructor flag makes it a direct
' issue or a return. Item data arrives from a scan, from an item code typed and confirmed with
' Enter, or from the search dialog, and is written into the item labels. btnAddItem_Click later
' reads the item back from those labels rather than from the code box, checks the ledger codes,
' and appends a clsLoadRic. The scanner is set up on Load and released on Closing and around the
' search dialog, and reading pauses while the form is inactive. A successful add saves the
' reference counter and the default codes, then closes the form with OK.
Imports Symbol.Barcode
Imports System.ComponentModel
Public Class frmInventoryControl

    ''' <summary>
    ''' True keeps the form in issue mode: it sets the titles and turns on the on-hand limit in
    ''' CheckIssueQuantity. False (return) lets any non-zero quantity through.
    ''' </summary>
    Private m_blnIsDirectIssue As Boolean = True
    Private m_listLoadRic As clsLoadRicList
    ''' <summary>
    ''' The six-digit counter is worked out on Load, but it is only written back to g_AppSettings
    ''' when an item is added, so leaving the form leaves the stored counter unchanged.
    ''' </summary>
    Private m_strCurrentNBRRef As String = ""
    Private m_intCurrentTabIndex As Integer = 0

    ''' <summary>
    ''' Both delegates are kept so Closing can remove the same instances that Load added.
    ''' </summary>
    Private m_FormActivatedEventHandler As EventHandler = Nothing
    Private m_myFormDeactivatedEventHandler As EventHandler = Nothing

    ''' <summary>
    ''' Stays False when g_strDevice matches no case or InitReader fails, which makes DisposeScanner
    ''' return without touching the reader.
    ''' </summary>
    Private m_isReaderInitiated As Boolean = False
    Private m_myScanAPI As clsMotorolaAPI = Nothing
    ''' <summary>
    ''' The notify delegates are kept so each handler can re-enter itself through Invoke, and so
    ''' Activated can re-attach the status handler.
    ''' </summary>
    Private m_myReadNotifyHandler As EventHandler = Nothing
    Private m_myStatusNotifyHandler As EventHandler = Nothing
    ''' <summary>
    ''' Holds the last status state seen. It starts at ERROR so that a first DONE that does not
    ''' follow SCANNING does not restart the read.
    ''' </summary>
    Private prevState As Symbol.Barcode.States = Symbol.Barcode.States.ERROR

    Public Sub New(ByVal blnIsDirectIssue As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.m_blnIsDirectIssue = blnIsDirectIssue

    End Sub

    ''' <summary>
    ''' Only the single device case creates the reader, so for any other g_strDevice m_myScanAPI
    ''' stays Nothing and the Activated/Deactivate handlers exit at once. The status handler is
    ''' attached before the first StartRead so that no state change is missed; the read handler is
    ''' attached right after.
    ''' </summary>
    Private Sub InitialScanner()
        Select Case g_strDevice
            Case "Motorola"
                m_myScanAPI = New clsMotorolaAPI()
                m_isReaderInitiated = m_myScanAPI.InitReader

                ' Exit if the reader has not been initialized
                If Not m_isReaderInitiated Then
                    MessageBox.Show("The scanner has not been initialized. Please re-start applicaiton")
                    Return
                End If

                ' Register for status notification
                m_myStatusNotifyHandler = New EventHandler(AddressOf myReader_StatusNotify)
                m_myScanAPI.AttachStatusNotify(m_myStatusNotifyHandler)

                ' Start read
                m_myScanAPI.StartRead(False)

                ' Register for read notification
                m_myReadNotifyHandler = New EventHandler(AddressOf myReader_ReadNotify)
                m_myScanAPI.AttachReadNotify(m_myReadNotifyHandler)

        End Select


    End Sub

    ''' <summary>
    ''' Both notifications are detached before TermReader, so no handler runs against a terminated
    ''' reader.
    ''' </summary>
    Private Sub DisposeScanner()
        If Not m_isReaderInitiated Then Return

        Select Case g_strDevice
            Case "Motorola"
                ' UnRegister for read notify
                m_myScanAPI.DetachReadNotify()

                ' UnRegister for status notify
                m_myScanAPI.DetachStatusNotify()

                ' Terimate Reader
                m_myScanAPI.TermReader()
        End Select
    End Sub

#Region "Events of Motorola Scanner"
    ''' <summary>
    ''' The reader may raise this on a worker thread. Invoke re-runs the same handler on the UI
    ''' thread, and the Return stops the body from also running on the worker thread.
    ''' </summary>
    Private Sub myReader_StatusNotify(ByVal Sender As Object, ByVal e As EventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(m_myStatusNotifyHandler, New Object() {Sender, e})
            Return
        End If

        Dim bs As BarcodeStatus = m_myScanAPI.Reader.GetNextStatus()
        Select Case bs.State
            Case Symbol.Barcode.States.ACTIVE

            Case Symbol.Barcode.States.DONE
                ' Only the step from SCANNING to DONE re-arms the reader. For example, ACTIVE then
                ' SCANNING then DONE restarts the read, while ACTIVE then DONE does nothing.
                If prevState = Symbol.Barcode.States.SCANNING Then
                    m_myScanAPI.StopRead()
                    m_myScanAPI.StartRead(False)
                End If

            Case Symbol.Barcode.States.SCANNING

        End Select

        prevState = bs.State
    End Sub

    ''' <summary>
    ''' This uses the same UI-thread marshalling as the status handler. Each read result decides
    ''' whether the reader is armed again: success and nothing-to-read re-arm; a timeout or device
    ''' failure first stops, then restarts.
    ''' </summary>
    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(m_myReadNotifyHandler, New Object() {Sender, e})
            Return
        End If

        Dim aReaderData As ReaderData = m_myScanAPI.Reader.GetNextReaderData()

        Select Case aReaderData.Result
            Case Symbol.Results.SUCCESS
                HandleData(aReaderData)

                'keep on reading the barcode
                m_myScanAPI.StartRead(False)

            Case Symbol.Results.SUCCESS_NOTHINGTOREAD
                m_myScanAPI.StartRead(False)

            ' An inhibited scan is left alone, and reading is not restarted here.
            Case Symbol.Results.E_SCN_SCANINHIBITED

            Case Symbol.Results.E_SCN_READTIMEOUT
                m_myScanAPI.StopRead()
                m_myScanAPI.StartRead(False)

            Case Symbol.Results.E_SCN_DEVICEFAILURE
                m_myScanAPI.StopRead()
                m_myScanAPI.StartRead(False)
            ' Any other result is only reported, and no new read is started from this branch.
            Case Else
                Dim strMessage As String = "Read Failed" + vbLf + "Result = " + aReaderData.Result.ToString()
                MessageBox.Show(strMessage)
        End Select
    End Sub

    Private Sub HandleContinuousData(ByVal TheReaderData As ReaderData)
        'do nothing
    End Sub

    ''' <summary>
    ''' The focused field decides where the scanned text goes. Cost centre, account and fund each
    ''' move focus to the next field, so the four codes can be scanned in a row. Project is the last
    ''' one and keeps focus. With none of them focused, the scan is treated as an item code.
    ''' </summary>
    Private Sub HandleData(ByVal TheReaderData As ReaderData)
        Dim strData As String = TheReaderData.Text

        If txtCostCentre.Focused Then
            txtCostCentre.Text = strData
            txtAccount.Focus()
            txtAccount.SelectAll()
        ElseIf txtAccount.Focused Then
            txtAccount.Text = strData
            txtFund.Focus()
            txtFund.SelectAll()
        ElseIf txtFund.Focused Then
            txtFund.Text = strData
            txtProject.Focus()
            txtProject.SelectAll()
        ElseIf txtProject.Focused Then
            txtProject.Text = strData
        Else
            ' The item tab is shown before the lookup so the filled labels are visible. The
            ' quantity is reset to 0 and selected, ready for typing.
            txtItemCode.Text = strData
            tabControlMain.SelectedIndex = 0
            ProceedBarcode(txtItemCode.Text.Trim)
            txtIssueQty.Text = 0
            txtIssueQty.Focus()
            txtIssueQty.SelectAll()
            tabControlMain.SelectedIndex = 0
        End If


    End Sub

#End Region

    ''' <summary>
    ''' Returns False when the quantity parses to zero, or, in issue mode only, when it is above
    ''' on-hand. For example, on-hand "5" and quantity "7" fails for an issue but passes for a
    ''' return. An empty on-hand label means no item is loaded; that path resets the quantity and
    ''' moves focus to the item code.
    ''' </summary>
    Private Function CheckIssueQuantity() As Boolean
        Dim strQtyOnhand As String = lblQtyOnhand.Text.Trim
        Dim decOnhand As Decimal = 0
        Dim strScannedQty As String = txtIssueQty.Text.Trim
        Dim decScannedQty As Decimal

        If strQtyOnhand = "" Then
            ' A Show call with only a message returns OK once it is dismissed, so the reset below
            ' runs after the user closes the box.
            If MessageBox.Show("There is no item available. Please select an item.") <> DialogResult.None Then
                txtIssueQty.Text = "0"
                txtItemCode.Focus()
                txtItemCode.SelectAll()
            End If
        Else
            Try
                ' On-hand text that cannot be parsed counts as 0, so in issue mode any positive
                ' quantity is then rejected.
                decOnhand = Decimal.Parse(strQtyOnhand)
            Catch ex As Exception
                decOnhand = 0
            End Try

            decScannedQty = clsMethods.ParseDecimal(strScannedQty)

            If decScannedQty = 0 Then
                txtIssueQty.Text = "0"
                Return False
            ElseIf decScannedQty > decOnhand And m_blnIsDirectIssue Then
                MessageBox.Show("You are issuing more than what you have in stock. Please check quantity on hand.", "Error")
                Me.tabControlMain.SelectedIndex = 0
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Looks up the code with clsDBItem.GetItemSQL and fills the item labels, which every later
    ''' check and the saved record read from. Whitespace-only input does nothing.
    ''' </summary>
    Private Sub ProceedBarcode(ByVal strItemID As String)
        Dim dtItems As DataTable
        Dim iCount As Integer

        Try

            If strItemID.Trim.Length > 0 Then
                Me.lblStatus.Visible = True
                ' DoEvents lets the status label paint before the database call blocks the UI
                ' thread.
                Application.DoEvents()
                dtItems = clsDBItem.GetItemSQL(strItemID, "")
                iCount = dtItems.Rows.Count
                ' Exactly one row fills the labels at once. More than one row opens frmSelectBin,
                ' and cancelling it leaves the previous labels as they were. No rows clears
                ' everything.
                If iCount = 1 Then
                    Dim dtRow As DataRow = dtItems.Rows.Item(0)

                    Me.txtItemCode.Text = dtRow("ItemID")
                    Me.lblItemCode.Text = dtRow("ItemID")
                    Me.lblItemDesc.Text = dtRow("ItemDesc")
                    ''update qty onhand and bin
                    Me.lblBinLocation.Text = dtRow("BinID")

                    Me.lblQtyOnhand.Text = dtRow("OnHandQty")

                    Me.lblSiteID.Text = dtRow("SiteID")
                    Me.lblRoomID.Text = dtRow("StockRoomID")

                    dtRow = Nothing
                ElseIf iCount > 1 Then
                    ''Show dialog to select Bin
                    Using frmSelectBin As New frmSelectBin(dtItems, True)
                        If frmSelectBin.ShowDialog = DialogResult.OK Then
                            Me.txtItemCode.Text = frmSelectBin.ItemID
                            Me.lblItemCode.Text = frmSelectBin.ItemID
                            Me.lblItemDesc.Text = frmSelectBin.ItemDescription
                            ''update qty onhand and bin
                            Me.lblBinLocation.Text = frmSelectBin.BinID

                            Me.lblQtyOnhand.Text = frmSelectBin.QtyOnHand
                            Me.lblSiteID.Text = frmSelectBin.SiteID
                            Me.lblRoomID.Text = frmSelectBin.StockRoomID
                        End If
                    End Using
                Else
                    ''Invalid barcode 
                    Me.txtItemCode.Text = ""
                    Me.lblItemCode.Text = ""
                    Me.lblItemDesc.Text = "Unknown"
                    ''update qty onhand and bin
                    Me.lblBinLocation.Text = ""
                    Me.lblQtyOnhand.Text = ""
                    Me.lblSiteID.Text = ""
                    Me.lblRoomID.Text = ""
                End If
                Me.lblStatus.Visible = False
                Application.DoEvents()
            End If

        Catch ex As Exception
            ' The status label is hidden here as well, so a failed lookup does not leave it shown.
            Me.lblStatus.Visible = False
            Application.DoEvents()
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub frmInventoryControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtEntity.Text = g_strDefaultEntity
        ' The next reference is the stored counter plus one, padded to six digits: a stored "41"
        ' gives "000042", shown after PrefixNBRRef. Integer.Parse runs outside the Try below.
        Me.m_strCurrentNBRRef = (Integer.Parse(g_AppSettings.CurrentNBRRef) + 1).ToString("D6")
        Me.txtRefNBR.Text = g_AppSettings.PrefixNBRRef + m_strCurrentNBRRef
        Application.DoEvents()

        If Me.m_blnIsDirectIssue Then
            ' lblScannedQty's text is reused in the validation and confirmation messages in
            ' btnAddItem_Click.
            Me.lblTitle.Text = ">>Direct Issue"
            Me.lblScannedQty.Text = "Issue Qty:"
        Else
            Me.lblTitle.Text = ">>Return"
            Me.lblScannedQty.Text = "Return Qty:"
        End If

        Try
            ' These globals are overwritten after each successful add, so the next form opens with
            ' the last codes used.
            Me.txtCostCentre.Text = g_strDefaultCostCentre
            Me.txtAccount.Text = g_strDefaultAccount
            Me.txtFund.Text = g_strDefaultFund
            Me.txtProject.Text = g_strDefaultProject
            InitialScanner()

            'register for backgrond event
            m_FormActivatedEventHandler = New EventHandler(AddressOf frmInventoryControl_Activated)
            ' Registered in the same Try as InitialScanner, so an exception from it skips the
            ' registration.
            AddHandler Me.Activated, m_FormActivatedEventHandler

            m_myFormDeactivatedEventHandler = New EventHandler(AddressOf frmInventoryControl_Deactivate)
            AddHandler Me.Deactivate, m_myFormDeactivatedEventHandler
        Catch ex As Exception
            MessageBox.Show("InitialScanner: " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Releases the scanner and removes the activation handlers. Exceptions are swallowed so they
    ''' cannot interrupt the close.
    ''' </summary>
    Private Sub frmInventoryControl_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            DisposeScanner()
            RemoveHandler Me.Activated, m_FormActivatedEventHandler
            RemoveHandler Me.Deactivate, m_myFormDeactivatedEventHandler
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Puts the reader back in the foreground, restarts reading and re-attaches the status handler
    ''' removed by Deactivate. The read handler stays attached the whole time.
    ''' </summary>
    Private Sub frmInventoryControl_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_myScanAPI Is Nothing Then Exit Sub
        m_myScanAPI.isBackground = False
        m_myScanAPI.StartRead(False)
        m_myScanAPI.AttachStatusNotify(m_myStatusNotifyHandler)

    End Sub

    ''' <summary>
    ''' Stops reading and detaches only the status notification while another window is active.
    ''' Activated reverses both.
    ''' </summary>
    Private Sub frmInventoryControl_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_myScanAPI Is Nothing Then Exit Sub
        m_myScanAPI.StopRead()
        m_myScanAPI.isBackground = True
        m_myScanAPI.DetachStatusNotify()

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If MessageBox.Show("Are you sure want to save this transaction?", "Save Transaction", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) <> DialogResult.Yes Then Exit Sub

        Dim loadRic As clsLoadRic
        Try
            For Each loadRic In Me.m_listLoadRic.Items
            Next
        Catch ex As Exception
            Exit Sub
        End Try


    End Sub

    Private Sub pbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbExit.Click

        If MessageBox.Show("Are you sure?", "Closing form", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            ' Setting DialogResult on a modal form closes it, which raises Closing and releases
            ' the scanner.
            Me.DialogResult = DialogResult.Cancel
        End If

    End Sub

    Private Sub txtItemCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemCode.KeyUp

        ' Enter runs the same lookup as a scan, then moves straight to the quantity.
        If e.KeyCode = Keys.Enter And txtItemCode.Text.Length > 0 Then
            ProceedBarcode(Me.txtItemCode.Text.Trim)
            Me.txtIssueQty.Focus()
            Me.txtIssueQty.SelectAll()
        End If

    End Sub

    Private Sub btnSearchItemCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchItemCode.Click
        Try
            ''dispose
            DisposeScanner()

            Using frmItems As New frmItems(True)
                Dim strItemID As String = Me.txtItemCode.Text.Trim
                frmItems.ItemID = strItemID
                ' Only OK copies the choice; otherwise the current item labels stay as they are.
                If frmItems.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Me.txtItemCode.Text = frmItems.ItemID
                    Me.lblItemCode.Text = frmItems.ItemID
                    Me.lblItemDesc.Text = frmItems.ItemDescription
                    ''update qty onhand and bin
                    Me.lblBinLocation.Text = frmItems.BinID
                    Me.lblQtyOnhand.Text = frmItems.QtyOnHand
                    Me.lblSiteID.Text = frmItems.SiteID
                    Me.lblRoomID.Text = frmItems.RoomID

                    Me.txtIssueQty.Focus()
                    Me.txtIssueQty.SelectAll()
                End If
            End Using
            ''initial scanner
            InitialScanner()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, which gets focus: item, quantity
    ''' present, quantity non-zero, stock limit, then each ledger code for presence and database
    ''' validity, and last the combined account link. The outer Finally hides the status label on
    ''' every exit, including these early Returns.
    ''' </summary>
    Private Sub btnAddItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        Try
            Dim blnSaveAsInvalidItem As Boolean
            Dim blnContinue As Boolean

            Try
                Me.lblStatus.Visible = True
                Application.DoEvents()

                Dim strEntity As String = Me.txtEntity.Text.Trim
                Dim strCostCentre As String = Me.txtCostCentre.Text.Trim
                Dim strAccount As String = txtAccount.Text.Trim
                Dim strFund As String = txtFund.Text.Trim
                Dim strProject As String = Me.txtProject.Text.Trim
                Dim strItemID As String = Me.lblItemCode.Text.Trim
                Dim strItemDesc As String = Me.lblItemDesc.Text.Trim
                Dim strScannedQty As String = Me.txtIssueQty.Text.Trim
                blnSaveAsInvalidItem = False
                blnContinue = False

                If strItemID.Length = 0 Then
                    MessageBox.Show("Please select Item!", "Warning")
                    Me.txtItemCode.Focus()
                    Me.txtItemCode.SelectAll()
                    tabControlMain.SelectedIndex = 0
                    Return
                End If

                If strScannedQty.Length = 0 Then
                    MessageBox.Show("Please enter " + Me.lblScannedQty.Text, "Warning")
                    Me.txtIssueQty.Focus()
                    Me.txtIssueQty.SelectAll()
                    tabControlMain.SelectedIndex = 0
                    Return
                End If

                ' For example, "2.5" becomes 2.5; IssuesQty is later stored from this value, not
                ' from the raw text.
                Dim decScannedQty As Decimal = clsMethods.ParseDecimal(strScannedQty)

                If decScannedQty = 0 Then
                    MessageBox.Show("Please enter " + Me.lblScannedQty.Text, "Warning")
                    Me.txtIssueQty.Focus()
                    Me.txtIssueQty.SelectAll()
                    tabControlMain.SelectedIndex = 0
                    Return
                End If

                ''check issue quantity vs onhandqty
                If Not CheckIssueQuantity() Then Return

                If strCostCentre.Length = 0 Then
                    MessageBox.Show("Please enter Cost Centre.", "Warning")
                    txtCostCentre.Focus()
                    Return
                End If


                ' Each code is checked for existence on its own before the combination below is
                ' checked, so the user is told which single code is wrong.
                If Not clsDBCostCentre.CheckCostCentreSQL(strCostCentre) Then
                    MessageBox.Show("Invalid Cost Centre!", "Warning")
                    txtCostCentre.Focus()
                    txtCostCentre.SelectAll()
                    Return
                End If

                If strAccount.Length = 0 Then
                    MessageBox.Show("Please enter Account.", "Warning")
                    txtAccount.Focus()
                    Return
                End If

                If Not clsDBAccount.CheckAccountSQL(strAccount) Then
                    MessageBox.Show("Invalid Account!", "Warning")
                    txtAccount.Focus()
                    txtAccount.SelectAll()
                    Return
                End If

                If strFund.Length = 0 Then
                    MessageBox.Show("Please enter Fund.", "Warning")
                    txtFund.Focus()
                    Return
                End If

                If Not clsDBFund.CheckFundSQL(strFund) Then
                    MessageBox.Show("Invalid Fund!", "Warning")
                    txtFund.Focus()
                    txtFund.SelectAll()
                    Return
                End If

                If strProject.Length = 0 Then
                    MessageBox.Show("Please enter Project.", "Warning")
                    txtProject.Focus()
                    Return
                End If

                If Not clsDBProject.CheckProjectSQL(strProject) Then
                    MessageBox.Show("Invalid Project!", "Warning")
                    txtProject.Focus()
                    txtProject.SelectAll()
                    Return
                End If

                If Not clsDBValidAccountLink.CheckValidAccountLinkSQL(strEntity, strCostCentre, strAccount, strFund, strProject) Then
                    Dim strMessage As String
                    strMessage = "Invalid account link!"
                    strMessage += vbNewLine + "Entity: " + strEntity
                    strMessage += vbNewLine + "Cost Centre: " + strCostCentre
                    strMessage += vbNewLine + "Account: " + strAccount
                    strMessage += vbNewLine + "Fund: " + strFund
                    strMessage += vbNewLine + "Project: " + strProject
                    strMessage += vbNewLine + vbNewLine + "Do you want to save it as invalid item?"
                    ' Answering No abandons the add. Yes sets both flags, so the normal
                    ' confirmation below is skipped and the record is marked through IsSynced.
                    If MessageBox.Show(strMessage, "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then Return

                    blnSaveAsInvalidItem = True
                    blnContinue = True
                End If

                If Not blnSaveAsInvalidItem Then
                    If (MessageBox.Show("Are you sure want to add this item?" + vbNewLine + vbNewLine + "ItemID: " + strItemID + vbNewLine + "Desc: " + strItemDesc + vbNewLine + Me.lblScannedQty.Text + " " + strScannedQty, "Adding Item", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes) Then
                        blnContinue = True
                    Else
                        blnContinue = False
                    End If
                End If

                If blnContinue Then
                    Dim loadRic As New clsLoadRic

                    loadRic.RequesterID = g_strRequestorID
                    loadRic.RequesterName = g_strRequestorName
                    loadRic.SiteID = Me.lblSiteID.Text.Trim
                    loadRic.StockRoomID = Me.lblRoomID.Text.Trim
                    loadRic.ItemID = Me.lblItemCode.Text.Trim
                    loadRic.ItemDesc = Me.lblItemDesc.Text.Trim
                    loadRic.BinID = Me.lblBinLocation.Text.Trim
                    ' On-hand is copied as the label shows it, while the quantity is the parsed
                    ' decimal, so "05" is saved as "5".
                    loadRic.OnHandQty = Me.lblQtyOnhand.Text
                    loadRic.IssuesQty = decScannedQty.ToString()
                    loadRic.ShiftID = ""
                    loadRic.ReferenceNBR = Me.txtRefNBR.Text.Trim
                    loadRic.ProjectEntityID = ""

                    loadRic.ComponentID = ""
                    loadRic.CostElementID = ""
                    loadRic.LDREntityID = strEntity
                    loadRic.DBSDivison = strCostCentre
                    loadRic.DBSAccount = strAccount
                    loadRic.DBSDepartment = strFund
                    loadRic.DBSProduct = strProject
                    loadRic.DBSProject = ""
                    ' IsSynced takes the invalid-link flag: True only when the user chose to save
                    ' despite a failed link check.
                    loadRic.IsSynced = blnSaveAsInvalidItem

                    g_listLoadRic.Items.Add(loadRic)
                    ' The counter is committed only here, so the next form opened continues from
                    ' this reference.
                    g_AppSettings.CurrentNBRRef = m_strCurrentNBRRef

                    g_AppSettings.SaveSettings()
                    g_strDefaultCostCentre = strCostCentre
                    g_strDefaultAccount = strAccount
                    g_strDefaultFund = strFund
                    g_strDefaultProject = strProject
                    ' Setting DialogResult closes the modal form with OK once the record and
                    ' settings are stored.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Finally
            Me.lblStatus.Visible = False
            Application.DoEvents()

        End Try
    End Sub

    Private Sub txtIssueQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIssueQty.KeyPress
        ' Codes 48 to 57 are the digits 0 to 9 and always pass. Of the rest, only Enter (13),
        ' Backspace (8) and the period (46) get through; for example, "a" (97) is dropped.
        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            If Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 8 AndAlso Asc(e.KeyChar) <> 46 Then
                e.Handled = True
            Else
                e.Handled = False
            End If
        Else
            e.Handled = False
        End If
    End Sub

    Private Sub txtIssueQty_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIssueQty.LostFocus
        ' Runs the same check whenever the field loses focus, so a stock warning can appear before
        ' Add is pressed; the result is not used here.
        CheckIssueQuantity()
    End Sub

    Private Sub btnInputCostCentre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputCostCentre.Click

        ' The dialog opens pre-filled with the current code, and only OK replaces it; the other
        ' three input buttons work the same way.
        Using frmInputValue As New frmInputValue("Please enter Cost Centre:", Me.txtCostCentre.Text)
            If frmInputValue.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txtCostCentre.Text = frmInputValue.InputValue
            End If
        End Using
    End Sub

    Private Sub btnInputAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputAccount.Click
        Using frmInputValue As New frmInputValue("Please enter Account:", Me.txtAccount.Text)
            If frmInputValue.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txtAccount.Text = frmInputValue.InputValue
            End If
        End Using
    End Sub

    Private Sub btnInputFund_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputFund.Click
        Using frmInputValue As New frmInputValue("Please enter Fund:", Me.txtFund.Text)
            If frmInputValue.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txtFund.Text = frmInputValue.InputValue
            End If
        End Using
    End Sub

    Private Sub btnInputProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputProject.Click
        Using frmInputValue As New frmInputValue("Please enter Project:", Me.txtProject.Text)
            If frmInputValue.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txtProject.Text = frmInputValue.InputValue
            End If
        End Using
    End Sub

    Private Sub tabControlMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabControlMain.SelectedIndexChanged
        ' Tab 1 holds the ledger fields, so showing it puts the cursor in cost centre. The
        ' item-related code switches back to tab 0.
        If Me.tabControlMain.SelectedIndex = 1 Then
            Me.txtCostCentre.SelectAll()
            Me.txtCostCentre.Focus()
        End If
    End Sub

End Class
