' Runs a handheld stocktake screen. Item IDs arrive from the Motorola scanner callbacks or from
' manual entry, are resolved to a bin through clsDBItem, and are saved with the chosen year,
' month, row and stock room into the local stocktake store via clsDBStocktake. Each save is
' mirrored into the table bound to dgScanBarcode. The m_justScanned* fields carry the last lookup
' (or the clicked grid row) from ProceedBarcode or dgScanBarcode_Click to btnEnter_Click and
' SaveItemToDatabase, and are cleared after each save. Activated and Deactivate resume and pause
' reading, Closing releases the scanner, and Done writes all stored rows to a CSV file before
' clearing the local data.
Imports System.Data.SqlServerCe

Public Class frmScanItems

    ''' <summary>
    ''' -1 means no grid row is selected; set by dgScanBarcode_Click, reset by DefaultValues, and
    ''' checked by btnDelete_Click before deleting.
    ''' </summary>
    Dim m_intIndex As Integer 'Datagrid index number
    Dim m_dsStock As DataSet
    ''' <summary>
    ''' Text of the clicked row's ID cell; DeleteItemToDatabase matches it against the grid table's
    ''' ID column and parses it back into a Guid.
    ''' </summary>
    Dim m_guidRowID As String = ""
    Dim m_strRowBinID As String 'row selected bin ID
    Dim m_strRowBarcode As String 'row selected barocde
    Dim m_decRowQuantity As Decimal 'row selected qty
    Dim m_strRowItemDesc As String 'row selected item desc
    ''' <summary>
    ''' Caps the rows copied into the grid, not the rows stored. With 250 stored rows the grid shows
    ''' 100 while lblTotalRecord shows 250.
    ''' </summary>
    Dim m_intRecordLimit As Integer = 100
    Dim m_cmd As SqlCeCommand
    ''' <summary>
    ''' Filled by GetBinLocation only when a lookup resolves to an item. ProceedBarcode reads them
    ''' to update the labels, and SaveItemToDatabase writes the description into the database and
    ''' grid rows.
    ''' </summary>
    Dim m_justScannedItemID As String = ""
    Dim m_justScannedItemDesc As String = ""
    Dim m_justScannedItemUOM As String = ""
    ''' <summary>
    ''' Bin resolved by the last scan or grid click; an empty value makes btnEnter_Click look the
    ''' bin up again.
    ''' </summary>
    Dim m_justScannedBinLocation As String = ""

    ' Objects that define our function callbacks
    Dim m_FormActivatedEventHandler As EventHandler = Nothing
    Dim m_myFormDeactivatedEventHandler As EventHandler = Nothing

#Region "Dev VARIABLE"
    ''' <summary>
    ''' True only after InitReader succeeded; DisposeScanner does nothing while it is False.
    ''' </summary>
    Private m_isReaderInitiated As Boolean = False
    Private m_myScanAPI As clsMotorolaAPI = Nothing

    Private m_myReadNotifyHandler As EventHandler = Nothing
    Private m_myStatusNotifyHandler As EventHandler = Nothing

#End Region

#Region "DEVICE DECLARE"

    ''' <summary>
    ''' Only the "Motorola" device value creates the scanner; for any other value m_myScanAPI stays
    ''' Nothing, which the Activated and Deactivate handlers check. If InitReader fails, the method
    ''' returns after the message without attaching either handler. The status handler is attached
    ''' before the first StartRead, and the read handler right after it.
    ''' </summary>
    Private Sub InitialScanner()
        Select Case g_strDevice
            Case "Motorola"
                m_myScanAPI = New clsMotorolaAPI

                m_isReaderInitiated = m_myScanAPI.InitReader
                If m_isReaderInitiated = False Then
                    MessageBox.Show("The scanner has not been initialized. Please re-start applicaiton")
                    Exit Sub
                End If

                m_myStatusNotifyHandler = New EventHandler(AddressOf myReader_StatusNotify)
                m_myScanAPI.AttachStatusNotify(m_myStatusNotifyHandler)

                m_myScanAPI.StartRead(False)
                m_myReadNotifyHandler = New EventHandler(AddressOf myReader_ReadNotify)
                m_myScanAPI.AttachReadNotify(m_myReadNotifyHandler)

            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Detaches both notifications before TermReader, so no callback reaches the form while the
    ''' reader is being terminated.
    ''' </summary>
    Private Sub DisposeScanner()
        If m_isReaderInitiated = False Then Exit Sub

        Select Case g_strDevice
            Case "Motorola"
                m_myScanAPI.DetachReadNotify()
                m_myScanAPI.DetachStatusNotify()
                m_myScanAPI.TermReader()

            Case Else
        End Select

    End Sub


#Region "Motorola"

    ''' <summary>
    ''' Last reader state seen by myReader_StatusNotify, kept across calls so that a READY_TO_READ
    ''' following HAVE_DATA can be recognised.
    ''' </summary>
    Dim prevState As Symbol.Barcode.States = Symbol.Barcode.States.NOT_READY
    ''' <summary>
    ''' When raised off the UI thread, the handler re-invokes itself through the stored delegate on
    ''' the UI thread and returns, so the work below always runs on the UI thread. Going from
    ''' HAVE_DATA back to READY_TO_READ stops and restarts the read. The INITIALIZING and HAVE_DATA
    ''' cases only update prevState.
    ''' </summary>
    Private Sub myReader_StatusNotify(ByVal Sender As Object, ByVal e As EventArgs)
        If InvokeRequired Then
            Invoke(m_myStatusNotifyHandler, {Sender, e})
            Exit Sub
        End If
        ' Get the current status  
        Dim StatusData As Symbol.Barcode.BarcodeStatus = m_myScanAPI.Reader.GetNextStatus

        ' Check Whether Ready  
        Select Case StatusData.State
            Case Symbol.Barcode.States.READY_TO_READ
                If prevState = Symbol.Barcode.States.HAVE_DATA Then
                    m_myScanAPI.StopRead()
                    m_myScanAPI.StartRead(False)

                End If
            Case Symbol.Barcode.States.INITIALIZING
            Case Symbol.Barcode.States.HAVE_DATA

        End Select
        prevState = StatusData.State
    End Sub

    ''' <summary>
    ''' Marshals to the UI thread the same way as the status handler. On success the data is handled
    ''' and a new read is started. A timeout starts a new read. A device failure or an incompatible
    ''' read is stopped and restarted. CANCELED starts nothing, so reading stays off until something
    ''' calls StartRead again, such as the Activated handler. Any other result shows a message and
    ''' does not restart reading.
    ''' </summary>
    Private Sub myReader_ReadNotify(ByVal Sender As Object, ByVal e As EventArgs)
        If InvokeRequired Then
            Invoke(m_myReadNotifyHandler, New Object() {Sender, e})
            Exit Sub
        End If

        ' Get the data  
        Dim TheReaderData As Symbol.Barcode.ReaderData
        TheReaderData = m_myScanAPI.Reader.GetNextReaderData()

        ' Check the result  
        Select Case TheReaderData.Result
            Case Symbol.Results.SUCCESS
                ' HandleData runs before the read is re-armed, so the lookup, including any bin
                ' selection dialog, finishes before the next barcode can arrive.
                HandleData(TheReaderData)
                m_myScanAPI.StartRead(False) ' continue the async read for the next read  
            Case Symbol.Results.E_SCN_READTIMEOUT
                ' Start a fresh read operation to wait for next barcode event and bypass decode read timeout  
                m_myScanAPI.StartRead(False)
            Case Symbol.Results.CANCELED
            Case Symbol.Results.E_SCN_DEVICEFAILURE
                m_myScanAPI.StopRead()
                m_myScanAPI.StartRead(False)
            Case Symbol.Results.E_SCN_READINCOMPATIBLE
                m_myScanAPI.StopRead()
                m_myScanAPI.StartRead(False)
            Case Else
                Dim msg As String = "Read Failed" + Microsoft.VisualBasic.vbLf + "Result = " + TheReaderData.Result.ToString()
                MessageBox.Show(msg)
        End Select
    End Sub

    Private Sub HandleContinuousData(ByVal TheReaderData As Symbol.Barcode.ReaderData)
    End Sub

    ''' <summary>
    ''' Puts the decoded text in txtBarcode and passes that text on to the lookup.
    ''' </summary>
    Private Sub HandleData(ByVal TheReaderData As Symbol.Barcode.ReaderData)
        Me.txtBarcode.Text = TheReaderData.Text
        ProceedBarcode(Me.txtBarcode.Text)
    End Sub
#End Region


#End Region


    ''' <summary>
    ''' Returns the bin for an item ID, or "" when the ID is blank, nothing matches, the user
    ''' cancels the selection dialog, or the query throws (the error is shown). A single matching
    ''' row gives its BinID directly. Several rows open frmSelectBin, and the user's pick is used
    ''' only on OK. On a miss or a cancel the m_justScanned* fields keep their old values, which is
    ''' why ProceedBarcode clears the description first.
    ''' </summary>
    Private Function GetBinLocation(ByVal strItemID As String) As String
        Dim strReturn As String = ""
        Dim objDt As DataTable
        Dim intDtCount As Integer
        Try
            If strItemID.Trim.Length > 0 Then
                ' Lets pending UI work such as the lblStatus change repaint before the query
                ' blocks.
                Application.DoEvents()
                objDt = clsDBItem.GetItemSQL(strItemID, "")
                intDtCount = objDt.Rows.Count
                If intDtCount = 1 Then
                    With objDt.Rows(0)
                        strReturn = .Item("BinID")
                        m_justScannedItemID = .Item("ItemID")
                        m_justScannedItemDesc = .Item("ItemDesc")
                        m_justScannedItemUOM = .Item("UnitOfMeasure")
                    End With
                ElseIf intDtCount > 1 Then 'show records returned by the sql
                    ' The dialog is built from all matching rows and disposed by the Using block
                    ' whatever the result.
                    Using frmSelectBin As New frmSelectBin(objDt, False)
                        If frmSelectBin.ShowDialog = DialogResult.OK Then
                            strReturn = frmSelectBin.BinID
                            m_justScannedItemID = frmSelectBin.ItemID
                            m_justScannedItemDesc = frmSelectBin.ItemDescription
                            m_justScannedItemUOM = frmSelectBin.UOM
                        End If
                    End Using
                End If
                Application.DoEvents()
            End If
            Return strReturn
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return strReturn
        End Try

    End Function

    ''' <summary>
    ''' Builds a new nine-column table and copies the stored rows into it by column position 0 to 8,
    ''' so GetStocktake must return its columns in the same order. The grid binds to this table, and
    ''' the save and delete methods later cast it back from DataSource and edit it in place.
    ''' </summary>
    Private Sub PopulateDG()
        'Retrieve Stocktake records with data not yet uploaded into sql server
        Try
            Dim dtTemp As DataTable
            Dim objDtNew As DataTable
            Dim objRow As DataRow 'new row
            Dim objRowCopy As DataRow 'to be copied
            Dim intX As Integer = 0
            dtTemp = New DataTable("StockTake")
            dtTemp.Columns.Add(New DataColumn("ID", GetType(String)))
            dtTemp.Columns.Add(New DataColumn("Quantity", GetType(Decimal)))
            dtTemp.Columns.Add(New DataColumn("ItemID", GetType(String)))
            dtTemp.Columns.Add(New DataColumn("ItemDesc", GetType(String)))
            dtTemp.Columns.Add(New DataColumn("BinID", GetType(String)))
            dtTemp.Columns.Add(New DataColumn("StockRoomID", GetType(String)))
            dtTemp.Columns.Add(New DataColumn("StockRow", GetType(String)))
            dtTemp.Columns.Add(New DataColumn("StockYear", GetType(String)))
            dtTemp.Columns.Add(New DataColumn("StockMonth", GetType(String)))

            objDtNew = clsDBStocktake.GetStocktake()
            For Each objRowCopy In objDtNew.Rows
                ' The loop still visits every stored row but copies only the first
                ' m_intRecordLimit of them.
                If intX < m_intRecordLimit Then
                    objRow = dtTemp.NewRow
                    objRow.Item(0) = objRowCopy.Item(0)
                    objRow.Item(1) = objRowCopy.Item(1)
                    objRow.Item(2) = objRowCopy.Item(2)
                    objRow.Item(3) = objRowCopy.Item(3)
                    objRow.Item(4) = objRowCopy.Item(4)
                    objRow.Item(5) = objRowCopy.Item(5)
                    objRow.Item(6) = objRowCopy.Item(6)
                    objRow.Item(7) = objRowCopy.Item(7)
                    objRow.Item(8) = objRowCopy.Item(8)
                    dtTemp.Rows.Add(objRow)
                    intX += 1
                End If
            Next

            dgScanBarcode.DataSource = dtTemp
            ' Shows the count of all stored rows, not the number copied into the grid.
            lblTotalRecord.Text = objDtNew.Rows.Count.ToString
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errors", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Looks for a duplicate ItemID and BinID pair in the grid's table, so stored rows beyond the
    ''' grid limit are not matched and take the insert path. On a match, Yes adds and No replaces:
    ''' an existing 5 plus a new 3 gives 8 with Yes and 3 with No. Cancel leaves both the database
    ''' and the grid untouched.
    ''' </summary>
    Private Sub SaveItemToDatabase(ByVal strScannedId As String, ByVal strBinID As String, ByVal decQuantity As Decimal)
        Dim decNewQuantity As Decimal
        decNewQuantity = 0

        ' These combo values stamp both the database record and the grid row, so an update also
        ' moves the record to the currently selected stock room, row, year and month.
        Dim strStockRoomID As String = cboStockRoom.Text
        Dim strYear As String = cboYear.Text
        Dim strMonth As String = cboMonth.Text
        Dim strRow As String = cboRow.Text

        Dim strUserID As String = g_strLoginID
        Dim strNBRRef As String = g_strPrefixNBRRef

        'add qty to existing record if item has been scanned for the same bin
        Dim dt As DataTable = DirectCast(dgScanBarcode.DataSource, DataTable)
        Dim dr() As DataRow = dt.Select("ItemID = '" & strScannedId & "' AND BinID='" & strBinID & "'")
        Dim drNew As DataRow
        If dr.Length > 0 Then 'existing record found, prompt to add qty?
            ' The ID cell holds GUID text, which is parsed back so UpdateStock can target the same
            ' record.
            Dim guidID As Guid = New Guid(dr(0).Item("ID").ToString)
            Dim decOldQty As Decimal = clsMethods.ParseDecimal(dr(0).Item("Quantity"))
            Select Case MessageBox.Show("Item already scanned. Do you want to add qty to existing record?" & vbCrLf & "[Yes-add] [No-update]", "Item already scanned", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Case Windows.Forms.DialogResult.Yes
                    decNewQuantity = decOldQty + decQuantity
                Case Windows.Forms.DialogResult.No
                    decNewQuantity = decQuantity
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
            End Select

            Dim paramList As List(Of SqlCeParameter)
            'update the database:
            paramList = New List(Of SqlCeParameter)
            paramList.Add(New SqlCeParameter("@CountQty", decNewQuantity))
            paramList.Add(New SqlCeParameter("@StockRoomID", strStockRoomID))
            paramList.Add(New SqlCeParameter("@StockRow", strRow))
            paramList.Add(New SqlCeParameter("@StockYear", strYear))
            paramList.Add(New SqlCeParameter("@StockMonth", strMonth))
            paramList.Add(New SqlCeParameter("@UserID", g_strLoginID))
            clsDBStocktake.UpdateStock(guidID, paramList.ToArray)

            'update the datagrid:
            dt.Rows.Remove(dr(0))
            drNew = dt.NewRow
            drNew.Item("ID") = guidID
            drNew.Item("Quantity") = decNewQuantity
            drNew.Item("ItemID") = strScannedId
            drNew.Item("ItemDesc") = m_justScannedItemDesc
            drNew.Item("BinID") = strBinID
            drNew.Item("StockRoomID") = strStockRoomID
            drNew.Item("StockRow") = strRow
            drNew.Item("StockYear") = strYear
            drNew.Item("StockMonth") = strMonth
            dt.Rows.InsertAt(drNew, 0)
            dgScanBarcode.Refresh()
        Else 'new record to insert into db:
            ' A new GUID becomes the record key in both the database and the grid, so later
            ' updates and deletes can find it.
            Dim guidID As Guid = Guid.NewGuid
            clsDBStocktake.InsertStock(guidID, g_strDefaultSiteID, strStockRoomID, strScannedId, m_justScannedItemDesc, strBinID, decQuantity, Date.Now, strYear, strMonth, strRow, strUserID, strNBRRef)
            drNew = dt.NewRow
            drNew.Item("ID") = guidID
            drNew.Item("Quantity") = decQuantity
            drNew.Item("ItemID") = strScannedId
            drNew.Item("ItemDesc") = m_justScannedItemDesc
            drNew.Item("BinID") = strBinID
            drNew.Item("StockRoomID") = strStockRoomID
            drNew.Item("StockRow") = strRow
            drNew.Item("StockYear") = strYear
            drNew.Item("StockMonth") = strMonth
            dt.Rows.InsertAt(drNew, 0)
            dgScanBarcode.Refresh()
        End If

        ' Re-queries the full stored count, because the grid may hold fewer rows than the
        ' database.
        lblTotalRecord.Text = clsDBStocktake.GetStocktake().Rows.Count.ToString

    End Sub

    ''' <summary>
    ''' Acts only when the ID is present in the grid table; otherwise neither the database nor the
    ''' grid changes. The database row is deleted first, then the grid row, then the total is
    ''' refreshed.
    ''' </summary>
    Private Sub DeleteItemToDatabase(ByVal strGuidID As String)
        Dim intTrx As Integer = 0
        Dim dt As DataTable = DirectCast(dgScanBarcode.DataSource, DataTable)
        Dim dr() As DataRow = dt.Select("ID = '" & strGuidID & "'")
        If dr.Length > 0 Then 'existing record found
            Dim guidID As Guid = New Guid(strGuidID)
            clsDBStocktake.DeleteStock(guidID)
            dt.Rows.Remove(dr(0))
            lblTotalRecord.Text = clsDBStocktake.GetStocktake().Rows.Count.ToString
        End If

    End Sub

    ''' <summary>
    ''' Clears the entry fields and the cached bin so the next Enter performs a fresh lookup.
    ''' Setting m_intIndex to -1 means Delete requires a new row click.
    ''' </summary>
    Private Sub DefaultValues()
        Try
            Me.txtBarcode.Text = ""
            Me.txtQuantity.Text = "0"
            Me.lblItemDesc.Text = "Unknown"
            m_justScannedBinLocation = ""
            Me.txtBarcode.SelectAll()
            Me.txtBarcode.Focus()
            m_intIndex = -1
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every exported row as one CSV line to the stocktake folder, then clears the local
    ''' stocktake data.
    ''' </summary>
    Private Sub ExportStocktakeToCSV()

        Try
            Dim dtData As DataTable = clsDBStocktake.GetStocktakeForExporting
            Dim intRecordCount As Integer = dtData.Rows.Count

            Dim sbTemp As New System.Text.StringBuilder
            Dim strItemID, strQuantity, strItemDesc, strBinID, strCreatedBy, strDeviceID, strSiteID, strStockYear, strStockRoom, strStockRow, strStockMonth, strTemp, strCSVFilename As String
            Dim dtCreated As DateTime
            Dim strDelimiter As String = ","

            ' Each row becomes one line: year, month, row, stock room, bin, item, quantity, user,
            ' device, and creation time. The time is written as day, month, four-digit year,
            ' hours, minutes, seconds and milliseconds with no separators. Values are joined with
            ' commas as they are, without quoting.
            For Each dr As DataRow In dtData.Rows
                strItemID = CType(dr.Item("ItemID"), String)
                strItemDesc = CType(dr.Item("ItemDesc"), String)
                strBinID = CType(dr.Item("BinID"), String)
                strQuantity = CType(dr.Item("CountQty"), String)
                strSiteID = CType(dr.Item("SiteID"), String)
                strStockRoom = CType(dr.Item("StockRoomID"), String)
                strStockYear = CType(dr.Item("StockYear"), String)
                strStockMonth = CType(dr.Item("StockMonth"), String)
                strStockRow = CType(dr.Item("StockRow"), String)

                strCreatedBy = CType(dr.Item("UserID"), String)
                strDeviceID = CType(dr.Item("DeviceID"), String)
                dtCreated = CType(dr.Item("CreatedDate"), Date)

                strTemp = ""
                strTemp = strTemp & strStockYear & strDelimiter
                strTemp = strTemp & strStockMonth & strDelimiter
                strTemp = strTemp & strStockRow & strDelimiter
                strTemp = strTemp & strStockRoom & strDelimiter
                strTemp = strTemp & strBinID & strDelimiter
                strTemp = strTemp & strItemID & strDelimiter
                strTemp = strTemp & strQuantity & strDelimiter
                strTemp = strTemp & strCreatedBy & strDelimiter
                strTemp = strTemp & strDeviceID & strDelimiter
                strTemp = strTemp & dtCreated.ToString("ddMMyyyyHHmmssfff") & ""
                sbTemp.AppendLine(strTemp)
            Next

            ' With no rows, no file is written and the local data is not cleared.
            If sbTemp.ToString.Trim.Length > 0 Then
                'Save to file
                Try
                    ' The root path and the stocktake folder are joined with no separator between
                    ' them, so one of the two must supply the backslash. The timestamp uses the
                    ' same format as the row times.
                    strCSVFilename = g_strExportFolderRootPath & g_strExportFolderStocktake & "\" & "STOCKTAKE_" & System.DateTime.Now.ToString("ddMMyyyyHHmmssfff") & ".csv"
                    clsMethods.CreateCSVFileUNCPath(sbTemp.ToString, strCSVFilename, True)
                    ' The local data is cleared only after the file call returns, so a failed
                    ' write leaves the records in place for another export.
                    clsDBStocktake.Delete()
                Catch ex As Exception
                    Throw
                End Try
            End If

        Catch ex As Exception
            ' btnDone_Click shows the error, so a failed export is not taken for a saved one.
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Fills the year list, loads the grid, restores the last-used combo values, starts the scanner
    ''' and hooks the activation handlers.
    ''' </summary>
    Private Sub frmScanItems_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intYearOffset, intYear As Integer

        Try
            Cursor.Current = Cursors.WaitCursor

            ' The blank entry sits at index 0, which btnEnter_Click treats as "no year chosen".
            ' The list then holds the current year Y and Y-2 to Y+2.
            cboYear.Items.Add("")
            For intYearOffset = -2 To 2
                intYear = DateTime.Now.Year
                cboYear.Items.Add(intYear + intYearOffset)
            Next
            Call PopulateDG()

            Try
                ' When these texts match list items, the selection changes and the
                ' SelectedIndexChanged handlers write the same values back to the globals.
                cboYear.Text = g_strDefaultStockYear
                cboMonth.Text = g_strDefaultStockMonth
                cboRow.Text = g_strDefaultStockRow

                cboStockRoom.Text = g_strDefaultStockRoom

                InitialScanner()


                ' Set Up Our Callbacks
                m_FormActivatedEventHandler = AddressOf frmScanItems_Activated
                AddHandler Me.Activated, m_FormActivatedEventHandler

                ' Set Up Deactivate CallBack
                m_myFormDeactivatedEventHandler = AddressOf frmScanItems_Deactivate
                AddHandler Me.Deactivate, m_myFormDeactivatedEventHandler

            Catch ex As Exception
                MessageBox.Show("InitialScanner: " & ex.Message)
            End Try

        Catch ex As Exception
            MessageBox.Show("frmScanItems_Load() : " & ex.ToString)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Any exception here is swallowed, so cleanup never stops the form from closing.
    ''' </summary>
    Private Sub frmScanItems_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Clean up and release the scanner
        Try

            DisposeScanner()

            ' Detach our notifications So we don't crash after the form is closed.
            RemoveHandler Me.Activated, m_FormActivatedEventHandler
            RemoveHandler Me.Deactivate, m_myFormDeactivatedEventHandler
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Resumes reading and re-attaches the status handler that Deactivate detached; does nothing
    ''' when no scanner was created.
    ''' </summary>
    Private Sub frmScanItems_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_myScanAPI Is Nothing Then Exit Sub
        m_myScanAPI.isBackground = False
        m_myScanAPI.StartRead(False)

        m_myScanAPI.AttachStatusNotify(m_myStatusNotifyHandler)
    End Sub

    Private Sub frmScanItems_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_myScanAPI Is Nothing Then Exit Sub
        m_myScanAPI.StopRead()

        m_myScanAPI.isBackground = True
        m_myScanAPI.DetachStatusNotify()
    End Sub

    ''' <summary>
    ''' Validates in order: year, month and row must not be the blank index-0 entry (focus moves
    ''' there silently), the barcode must be non-empty, a bin must resolve, and the quantity must
    ''' parse as a Decimal. The save runs only after all of these pass.
    ''' </summary>
    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Dim strBinLocation As String = "", strBarcode As String = "", strQuantity As String = "", strYear As String = ""
        Dim decQuantity As Decimal = 0
        Try
            lblStatus.Visible = True
            Application.DoEvents()
            strBarcode = Me.txtBarcode.Text.Trim
            strQuantity = Me.txtQuantity.Text.Trim
            strYear = cboYear.Text

            If cboYear.SelectedIndex = 0 Then
                cboYear.Focus()
                Exit Sub
            End If

            If cboMonth.SelectedIndex = 0 Then
                cboMonth.Focus()
                Exit Sub
            End If

            If cboRow.SelectedIndex = 0 Then
                cboRow.Focus()
                Exit Sub
            End If

            If strBarcode = "" Then
                Me.txtBarcode.Focus()
                Exit Sub
            End If
            ' Left-pads short IDs with zeros: "123" becomes "000123". IDs of six or more
            ' characters are unchanged.
            strBarcode = strBarcode.ToString.PadLeft(6, "0"c)

            ' Uses the bin cached by a scan or a grid click when there is one, and looks it up
            ' only otherwise.
            If m_justScannedBinLocation = "" Then
                strBinLocation = GetBinLocation(strBarcode)
            Else
                strBinLocation = m_justScannedBinLocation
            End If


            If strBinLocation.Trim = "" Then
                MessageBox.Show("Invalid Item!", "Error")
                Me.txtBarcode.Focus()
                Exit Sub
            End If

            If strQuantity = "" Then
                MessageBox.Show("Invalid Count Qty!", "Error")
                Me.txtQuantity.Focus()
                Exit Sub
            End If

            Try
                ' Parsing here only validates the quantity; the trimmed text is what is passed to
                ' SaveItemToDatabase, which converts it to its Decimal parameter.
                decQuantity = Decimal.Parse(strQuantity)
            Catch ex As Exception
                MessageBox.Show("Invalid Count Qty!", "Error")
                Me.txtQuantity.Focus()
                Exit Sub
            End Try
            Call SaveItemToDatabase(strBarcode, strBinLocation, strQuantity)

            ' Clearing the cached bin makes the next entry resolve its own bin rather than reuse
            ' this one.
            Me.txtBarcode.Text = ""
            Me.lblItemDesc.Text = "Desc: Unknown"
            Me.txtQuantity.Text = "0"
            m_justScannedBinLocation = ""
            Me.txtBarcode.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        Finally
            lblStatus.Visible = False
            Application.DoEvents()
        End Try

    End Sub

    ''' <summary>
    ''' Uses the row fields captured by dgScanBarcode_Click. With no selection, the thrown exception
    ''' is caught below and shown as the error message.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If m_intIndex = -1 Then
                Throw New Exception("Select A Row To Delete")
            Else
                Dim objResponse As DialogResult
                objResponse = MessageBox.Show("Confirm delete " & vbCrLf & "BinID : " & m_strRowBinID & vbCrLf & "Item ID : " & m_strRowBarcode & vbCrLf & "Desc : " & m_strRowItemDesc & vbCrLf & "Qty : " & m_decRowQuantity, "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                ' Exit sub if NO
                If objResponse = Windows.Forms.DialogResult.Yes Then
                    DeleteItemToDatabase(m_guidRowID)
                    DefaultValues()
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    ''' <summary>
    ''' Asks for a second confirmation only when both text boxes hold non-placeholder text. After a
    ''' save txtBarcode is empty, so the check goes straight to the export.
    ''' </summary>
    Private Sub btnDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDone.Click
        Try
            If MessageBox.Show("Save and Exit?", "Closing form?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub

            If Not String.IsNullOrEmpty(txtBarcode.Text) And Not String.IsNullOrEmpty(txtQuantity.Text) And (Not (txtBarcode.Text = "<Barcode>") And Not (txtQuantity.Text = "<qty>")) Then
                If MessageBox.Show("You have not saved the last record. Are you sure you want to exit?", "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    ExportStocktakeToCSV()
                    Me.Close()
                End If
            Else
                ExportStocktakeToCSV()
                Me.Close()
            End If

        Catch ex As Exception
            ' On an export error the form still closes; the local records remain because Delete
            ' was never reached.
            MessageBox.Show(ex.ToString())
            Me.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Copies the first five grid cells of the current row into the m_strRow*, m_decRowQuantity and
    ''' m_guidRowID fields and loads them into the entry controls. Any error is ignored and leaves
    ''' the fields as they were.
    ''' </summary>
    Private Sub dgScanBarcode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgScanBarcode.Click
        Try
            m_intIndex = dgScanBarcode.CurrentRowIndex

            If m_intIndex = -1 OrElse dgScanBarcode.BindingContext(dgScanBarcode.DataSource).Count = 0 Then Exit Sub

            m_guidRowID = dgScanBarcode.Item(m_intIndex, 0)
            m_strRowBinID = dgScanBarcode.Item(m_intIndex, 1)
            m_strRowBarcode = dgScanBarcode.Item(m_intIndex, 2)
            m_decRowQuantity = dgScanBarcode.Item(m_intIndex, 3)
            m_strRowItemDesc = dgScanBarcode.Item(m_intIndex, 4)

            Me.txtBarcode.Text = m_strRowBarcode
            Me.txtQuantity.Text = m_decRowQuantity.ToString
            Me.lblItemDesc.Text = m_strRowItemDesc
            ' Caching the row's bin and description lets Enter save against this bin without a
            ' lookup, which leads to the add-or-update prompt when the item and bin are unchanged.
            m_justScannedBinLocation = m_strRowBinID
            m_justScannedItemDesc = m_strRowItemDesc

            Me.txtQuantity.Focus()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Lets through only digits (48-57), Enter (13), Backspace (8) and the period (46); every other
    ''' key is discarded. A malformed value such as "1.2.3" can still be typed and is caught later
    ''' by Decimal.Parse.
    ''' </summary>
    Private Sub txtQuantity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuantity.KeyPress
        If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) AndAlso Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 8 AndAlso Asc(e.KeyChar) <> 46 Then
            e.Handled = True
        Else
            e.Handled = False
        End If

    End Sub

#Region "Methods"
    ''' <summary>
    ''' Clears the description first so that a failed lookup, which leaves the fields untouched,
    ''' shows as an unknown item. On success the typed or scanned ID is replaced by the item's
    ''' stored ItemID and focus moves to the quantity.
    ''' </summary>
    Private Sub ProceedBarcode(ByVal strItemID As Object)
        m_justScannedItemDesc = ""
        lblStatus.Visible = True
        Application.DoEvents()
        m_justScannedBinLocation = GetBinLocation(strItemID)
        If m_justScannedItemDesc.Trim = "" Then
            lblItemDesc.Text = "Desc: Unknown"
            txtQuantity.Text = "0"
            lblUOM.Text = "UOM: Unknown"
        Else
            txtBarcode.Text = m_justScannedItemID
            lblItemDesc.Text = m_justScannedItemDesc
            lblUOM.Text = "UOM: " & m_justScannedItemUOM
            txtQuantity.Focus()
            txtQuantity.SelectAll()
        End If
        lblStatus.Visible = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The dialog starts with the current barcode text. An empty result clears txtBarcode without
    ''' running a lookup.
    ''' </summary>
    Private Sub btnInputItemID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputItemID.Click
        Using frmInputValue As New frmInputValue("Please enter Item ID:", txtBarcode.Text)
            If frmInputValue.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim strItemID As String = frmInputValue.InputValue
                txtBarcode.Text = strItemID
                If strItemID.Length > 0 Then
                    ProceedBarcode(strItemID)
                End If
            End If
        End Using
    End Sub

    Private Sub txtQuantity_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuantity.GotFocus
        txtQuantity.SelectAll()
    End Sub

    ''' <summary>
    ''' Closes without exporting, so the stored rows remain for a later session; Closing still
    ''' releases the scanner.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        If MessageBox.Show("Are you sure?", "Closing form?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the global default in step with the combo box, so Load restores this choice the next
    ''' time the form opens.
    ''' </summary>
    Private Sub cboYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboYear.SelectedIndexChanged
        g_strDefaultStockYear = cboYear.Text
    End Sub

    Private Sub cboMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMonth.SelectedIndexChanged
        g_strDefaultStockMonth = cboMonth.Text
    End Sub

    Private Sub cboRow_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRow.SelectedIndexChanged
        g_strDefaultStockRow = cboRow.Text
    End Sub


    Private Sub cboStockRoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStockRoom.SelectedIndexChanged
        g_strDefaultStockRoom = cboStockRoom.Text
    End Sub

#End Region

End Class
