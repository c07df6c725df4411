''' <summary>
''' Tests the transaction screens that write CSV load files to the export share: direct issue and
''' return, reprocessing of invalid transactions, receipts and stocktakes. It also tests that
''' screens open without the scanner and that the export tests on the settings screen work. The
''' constructor seeds the central server plus a project, P3, that has no account link. It then
''' builds a local database while keeping the central connection string, and sets the entity,
''' requestor and reference number globals. AddLine adds one line through frmInventoryControl.
''' Results are checked in the files on the share, in the invalid transactions left in the local
''' table, and in the recorded messages.
''' </summary>
<Collection("UI")>
Public Class ExportTests

    Private ReadOnly m_strShare As String

    Public Sub New()
        TestEnvironment.NewCentralServer()
        TestEnvironment.SeedCentral()
        ' P3 is a valid project with no row in the account link table. Lines for it fail the link
        ' check and are kept as invalid transactions.
        TestEnvironment.Central("INSERT INTO DBSosst..SRG_POINT VALUES ('P3', 'Project three', 'S3', 'G1', 'TRUE', 'D')")
        ' Whatever NewDatabase sets, the central connection string is put back afterwards, so the
        ' screens keep querying the seeded server.
        Dim strSqlConnection As String = g_strSQLConnectionString
        TestEnvironment.NewDatabase()
        g_strSQLConnectionString = strSqlConnection
        m_strShare = TestEnvironment.NewShare()
        TestEnvironment.NewScanner()
        g_strDefaultEntity = "DFES"
        g_strDefaultSiteID = "DFES"
        g_strRequestorID = "JSMITH"
        g_strRequestorName = "John Smith"
        ' With prefix "1" and current reference "000041", the first exported line carries 1000042.
        ' The issue test then expects the stored current reference to be "000043".
        g_AppSettings.PrefixNBRRef = "1"
        g_strPrefixNBRRef = "1"
        g_AppSettings.CurrentNBRRef = "000041"
    End Sub

    ''' <summary>
    ''' Adds one line through frmInventoryControl: the item scanned, then quantity and codes.
    ''' </summary>
    Private Sub AddLine(ByVal strItem As String, ByVal strQty As String, ByVal strProject As String)
        UiHelper.OnForm(Of frmInventoryControl)(Sub(f)
                                                      TestEnvironment.Scan(strItem)
                                                      f.txtIssueQty.Text = strQty
                                                      f.txtCostCentre.Text = "CC1"
                                                      f.txtAccount.Text = "260"
                                                      f.txtFund.Text = "F1"
                                                      f.txtProject.Text = strProject
                                                      UiHelper.Tap(f.btnAddItem)
                                                      If f.DialogResult = DialogResult.None Then UiHelper.Tap(f.pbExit)
                                                  End Sub)
    End Sub

    <Fact>
    Public Sub DirectIssueExportsValidLinesAndKeepsInvalidOnes()
        UiHelper.OnForm(Of frmDirectIssue)(Sub(f)
                                                 AddLine("ITEM1", "3", "P1")
                                                 f.btnAddItem.PerformClick()
                                                 AddLine("ITEM1", "2", "P3")
                                                 f.btnAddItem.PerformClick()
                                                 AddLine("ITEM1", "11", "P1")
                                                 f.btnAddItem.PerformClick()
                                                 f.btnSave.PerformClick()
                                                 f.Close()
                                             End Sub)
        Using f As New frmDirectIssue(True)
            f.ShowDialog()
        End Using

        Dim strLines() As String = File.ReadAllLines(Path.Combine(m_strShare, "RIC", "LoadRic.csv"))
        Assert.Equal({"DFES,FM,ITEM1,B1,3,JSMITH,John Smith,,1000042,,,,,DFES,CC1,260,F1,P1,,"}, strLines)
        Dim dtInvalid As DataTable = clsDBLoadRIC.LoadInvalidTransaction()
        Assert.Equal(1, dtInvalid.Rows.Count)
        Assert.Equal("P3", dtInvalid.Rows(0)("DBSProduct"))
        Assert.Equal("000043", clsSettings.LoadSettings().CurrentNBRRef)
        Assert.Contains("You are issuing more than what you have in stock. Please check quantity on hand.", UiHelper.Messages)
    End Sub

    <Fact>
    Public Sub ReturnTakesMoreThanOnHand()
        UiHelper.OnForm(Of frmDirectIssue)(Sub(f)
                                                 AddLine("ITEM1", "11", "P1")
                                                 f.btnAddItem.PerformClick()
                                                 AddLine("ITEM1", "2", "P3")
                                                 f.btnAddItem.PerformClick()
                                                 f.btnSave.PerformClick()
                                                 f.Close()
                                             End Sub)
        Using f As New frmDirectIssue(False)
            f.ShowDialog()
        End Using
        ' A return leaves as a negative issue, to the share and to the invalid transactions alike.
        Assert.Equal({"DFES,FM,ITEM1,B1,-11,JSMITH,John Smith,,1000042,,,,,DFES,CC1,260,F1,P1,,"}, File.ReadAllLines(Path.Combine(m_strShare, "RIC", "LoadRic.csv")))
        Assert.Equal("-2", clsDBLoadRIC.LoadInvalidTransaction().Rows(0)("IssuesQty"))
    End Sub

    <Fact>
    Public Sub DirectIssueRefusesMissingAndUnknownCodesAndEmptySave()
        UiHelper.OnForm(Of frmDirectIssue)(Sub(f)
                                                 ' Saving with no lines gives the first message,
                                                 ' before any line is added.
                                                 f.btnSave.PerformClick()
                                                 UiHelper.OnForm(Of frmInventoryControl)(Sub(ic)
                                                                                              TestEnvironment.Scan("ITEM1")
                                                                                              ic.txtIssueQty.Text = "1"
                                                                                              ' Each entry lists cost centre, account, fund and
                                                                                              ' project. Each one blanks or breaks one code while
                                                                                              ' the others stay valid, so the messages come in
                                                                                              ' pairs of "Please enter" and "Invalid" for each
                                                                                              ' field in turn. No line is added, so no file is
                                                                                              ' written.
                                                                                              For Each strCodes In {",260,F1,P1", "CC9,260,F1,P1", "CC1,,F1,P1", "CC1,999,F1,P1", "CC1,260,,P1", "CC1,260,F9,P1", "CC1,260,F1,", "CC1,260,F1,P2"}
                                                                                                  Dim strParts() As String = strCodes.Split(","c)
                                                                                                  ic.txtCostCentre.Text = strParts(0)
                                                                                                  ic.txtAccount.Text = strParts(1)
                                                                                                  ic.txtFund.Text = strParts(2)
                                                                                                  ic.txtProject.Text = strParts(3)
                                                                                                  UiHelper.Tap(ic.btnAddItem)
                                                                                              Next
                                                                                              UiHelper.Tap(ic.pbExit)
                                                                                          End Sub)
                                                 f.btnAddItem.PerformClick()
                                                 f.Close()
                                             End Sub)
        Using f As New frmDirectIssue(True)
            f.ShowDialog()
        End Using
        Assert.Equal({"There is no item for this transaction. Please add at least one.", "Please enter Cost Centre.", "Invalid Cost Centre!", "Please enter Account.", "Invalid Account!", "Please enter Fund.", "Invalid Fund!", "Please enter Project.", "Invalid Project!", "Are you sure?"}, UiHelper.Messages.ToArray())
        Assert.False(File.Exists(Path.Combine(m_strShare, "RIC", "LoadRic.csv")))
    End Sub

    ''' <summary>
    ''' Puts a line straight into the stored transactions, with a new Guid for each call, so two
    ''' calls give two rows. Rows stored this way are listed by LoadInvalidTransaction, as the count
    ''' of 2 shows.
    ''' </summary>
    Private Shared Sub StoreInvalidLine(ByVal strProject As String)
        clsDBLoadRIC.InsertLoadRic(Guid.NewGuid(), "DFES", "FM", "ITEM1", "B1", "2", "JSMITH", "John Smith", "", "1000042", "", "", "", "", "DFES", "CC1", "260", "F1", strProject, "", "", True, Date.Now)
    End Sub

    <Fact>
    Public Sub InvalidTransactionIsExportedOnlyOnceItsLinkIsValid()
        StoreInvalidLine("P3")
        StoreInvalidLine("P3")
        Dim intRowsShown As Integer
        Dim intRowsLeft As Integer = -1
        Dim intRowsAfterFailedExport As Integer = -1
        UiHelper.OnForm(Of frmInvalidTransaction)(Sub(f)
                                                        Dim dt As DataTable = DirectCast(f.dgItem.DataSource, DataTable)
                                                        intRowsShown = dt.Rows.Count
                                                        f.dgItem.CurrentRowIndex = 0
                                                        ' P3 is not linked yet, so processing gives "Account
                                                        ' link is not valid!" and keeps both rows.
                                                        f.btnProcess.PerformClick()
                                                        ' Sorted as a header tap sorts it: the first row shown is the table's last.
                                                        dt.DefaultView.Sort = "RecordNo " & If(String.Compare(dt.Rows(0)("RecordNo").ToString(), dt.Rows(1)("RecordNo").ToString()) < 0, "DESC", "ASC")
                                                        f.dgItem.CurrentRowIndex = 0
                                                        f.btnRemoveItem.PerformClick()
                                                        ' From here the P3 combination passes the link
                                                        ' check.
                                                        TestEnvironment.Central("INSERT INTO DBSglep..ldr_acct VALUES ('DFES', 'CC1', '260', 'F1', 'P3', 'O', 'E')")
                                                        ' A share that cannot be reached keeps the transaction.
                                                        g_strExportFolderUNCPath = Path.Combine(m_strShare, "missing")
                                                        f.dgItem.CurrentRowIndex = 0
                                                        f.btnProcess.PerformClick()
                                                        ' The failed export must keep the transaction, so
                                                        ' one row remains. The next process, with the real
                                                        ' share, exports it and empties the grid.
                                                        intRowsAfterFailedExport = clsDBLoadRIC.LoadInvalidTransaction().Rows.Count
                                                        g_strExportFolderUNCPath = m_strShare
                                                        f.dgItem.CurrentRowIndex = 0
                                                        f.btnProcess.PerformClick()
                                                        intRowsLeft = f.dgItem.BindingContext(f.dgItem.DataSource).Count
                                                        ' An empty list has no row to process.
                                                        f.btnProcess.PerformClick()
                                                        UiHelper.Tap(f.pbExit)
                                                    End Sub)
        Using f As New frmInvalidTransaction
            f.ShowDialog()
        End Using
        Assert.Equal(2, intRowsShown)
        Assert.Equal(0, intRowsLeft)
        Assert.Equal(1, intRowsAfterFailedExport)
        Assert.Contains("The network name cannot be found: " & Path.Combine(m_strShare, "missing"), UiHelper.Messages)
        Assert.Contains("Account link is not valid!", UiHelper.Messages)
        Assert.Equal("Please select one item row", UiHelper.Messages(UiHelper.Messages.Count - 2))
        ' Only one of the two stored rows was left to export, so the file holds exactly one line.
        Assert.Equal({"DFES,FM,ITEM1,B1,2,JSMITH,John Smith,,1000042,,,,,DFES,CC1,260,F1,P3,,"}, File.ReadAllLines(Path.Combine(m_strShare, "RIC", "LoadRic.csv")))
        Assert.Equal(0, clsDBLoadRIC.LoadInvalidTransaction().Rows.Count)
    End Sub

    <Fact>
    Public Sub ReceiptSavesOneLinePerItemToTheShare()
        UiHelper.OnForm(Of frmReceipt)(Sub(f)
                                             ' Each Save fails on the first missing or invalid
                                             ' field in turn: order ID, ship-to, the unknown ST99,
                                             ' and then no order lines.
                                             UiHelper.Tap(f.btnSave)
                                             TestEnvironment.Scan("PO123")
                                             UiHelper.Tap(f.btnSave)
                                             f.txtShipTo.Text = "ST99"
                                             UiHelper.Tap(f.btnSave)
                                             f.txtShipTo.Text = "ST01"
                                             UiHelper.Tap(f.btnSave)
                                             ' The line input form opens from Add. The scanned
                                             ' item and quantity 5 appear in the confirmation text
                                             ' that Add shows.
                                             UiHelper.OnForm(Of frmReceiptInput)(Sub(ri)
                                                                                      TestEnvironment.Scan("ITEM1")
                                                                                      ri.txtReceiptQty.Text = "5"
                                                                                      UiHelper.Tap(ri.btnAddItem)
                                                                                  End Sub)
                                             UiHelper.Tap(f.btnAddItem)
                                             ' A share that cannot be reached keeps the order lines for another save.
                                             g_strExportFolderUNCPath = Path.Combine(m_strShare, "missing")
                                             UiHelper.Tap(f.btnSave)
                                             g_strExportFolderUNCPath = m_strShare
                                             UiHelper.Tap(f.btnSave)
                                             f.Close()
                                         End Sub)
        Using f As New frmReceipt
            f.ShowDialog()
        End Using

        Assert.Equal({"Please enter Order ID", "Please enter Ship To", "Invalid Ship To Code", "There is no Order line for this transaction. Please enter at least one.", "Are you sure want to add this item?" & vbCrLf & vbCrLf & "ItemID: ITEM1" & vbCrLf & "Desc: Hose reel" & vbCrLf & "Receipt Qty: 5", "Are you sure want to save and finish this transaction?", "The network name cannot be found: " & Path.Combine(m_strShare, "missing"), "Are you sure want to save and finish this transaction?"}, UiHelper.Messages.ToArray())
        ' Splitting on commas gives 21 fields only if no field holds a comma. The checked
        ' positions include entity, order ID, line, ship-to, quantity, unit, item and type.
        Dim strFields() As String = File.ReadAllLines(Path.Combine(m_strShare, "Receipt", "LoadReceipt.csv")).Single().Split(","c)
        Assert.Equal(21, strFields.Length)
        Assert.Equal({"DFES", "PO123", "1", "DFES", "ST01", "5", "EA", "ALL", "ITEM1", "PO"}, {strFields(0), strFields(2), strFields(3), strFields(4), strFields(5), strFields(6), strFields(7), strFields(9), strFields(18), strFields(19)})
    End Sub

    <Fact>
    Public Sub StocktakeCountsAreAddedOrReplacedAndExportedOnDone()
        ' Adds two items to the bin, stockroom, plan and item tables, each with a unit of EA, so
        ' both can be scanned in stockroom FM.
        TestEnvironment.Central("INSERT INTO DBSiplm..inventory_bin VALUES ('DFES', 'FM', 'HOSE01', 'B2', 4), ('DFES', 'FM', 'LADDER', 'B3', 1)",
                                "INSERT INTO DBSpplm..item_stockroom VALUES ('DFES', 'FM', 'HOSE01', 'Y'), ('DFES', 'FM', 'LADDER', 'Y')",
                                "INSERT INTO DBSpplm..item_plan VALUES ('DFES', 'HOSE01', 'Hose 30m'), ('DFES', 'LADDER', 'Ladder')",
                                "INSERT INTO DBSpmam..item VALUES ('HOSE01', 'EA'), ('LADDER', 'EA')")
        Dim lstCounts As New List(Of String)
        UiHelper.OnForm(Of frmScanItems)(Sub(f)
                                               f.cboYear.SelectedIndex = 3
                                               f.cboMonth.SelectedIndex = 1
                                               f.cboRow.SelectedIndex = 1
                                               f.cboStockRoom.Text = "FM"
                                               ' Each entry is item:quantity[:answer]. Scanning
                                               ' HOSE01 again asks a question: "Yes" adds the
                                               ' count, so 5 + 3 = 8, and "No" replaces it with 2.
                                               ' The LADDER entry leaves HOSE01 at 2, giving 5, 8,
                                               ' 2, 2.
                                               For Each strCount In {"HOSE01:5", "HOSE01:3:Yes", "HOSE01:2:No", "LADDER:1"}
                                                   Dim strParts() As String = strCount.Split(":"c)
                                                   ' The answer is queued before the scan, so the
                                                   ' question asked when the item is entered takes it.
                                                   If strParts.Length > 2 Then UiHelper.Answers.Enqueue(strParts(2))
                                                   TestEnvironment.Scan(strParts(0))
                                                   f.txtQuantity.Text = strParts(1)
                                                   f.btnEnter.PerformClick()
                                                   lstCounts.Add(TestEnvironment.Query("SELECT CountQty FROM tbStocktake WHERE ItemID='HOSE01'").Rows(0)(0).ToString())
                                               Next
                                               ' Deleting grid row 0 leaves one count. The exported
                                               ' line later contains HOSE01, so HOSE01 is the count
                                               ' that remains.
                                               f.dgScanBarcode.CurrentRowIndex = 0
                                               UiHelper.Tap(f.dgScanBarcode)
                                               f.btnDelete.PerformClick()
                                               ' A share that cannot be reached shows the error and keeps the counts.
                                               g_strExportFolderUNCPath = Path.Combine(m_strShare, "missing")
                                               ' Done with a share that cannot be reached shows the
                                               ' network error and keeps the remaining count in
                                               ' tbStocktake.
                                               f.btnDone.PerformClick()
                                           End Sub)
        Using f As New frmScanItems
            f.ShowDialog()
        End Using
        Assert.Contains("The network name cannot be found", UiHelper.Messages.Last())
        Assert.Equal(1L, TestEnvironment.Query("SELECT COUNT(*) FROM tbStocktake").Rows(0)(0))
        g_strExportFolderUNCPath = m_strShare
        ' A second screen, with the real share, exports the kept count to one STOCKTAKE_*.csv and
        ' empties tbStocktake.
        UiHelper.OnForm(Of frmScanItems)(Sub(f) f.btnDone.PerformClick())
        Using f As New frmScanItems
            f.ShowDialog()
        End Using

        Assert.Equal({"5", "8", "2", "2"}, lstCounts.ToArray())
        Dim strFile As String = Directory.GetFiles(Path.Combine(m_strShare, "Stocktake"), "STOCKTAKE_*.csv").Single()
        Dim strLine As String = File.ReadAllLines(strFile).Single()
        Assert.Contains("HOSE01", strLine)
        Assert.Equal(0L, TestEnvironment.Query("SELECT COUNT(*) FROM tbStocktake").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub ScreensOpenActivateAndCloseOnADeviceWithoutTheScanner()
        ' With the device set to "Other", the screens open without the scanner. Exceptions on the
        ' UI thread are collected through Application.ThreadException instead of ending the test.
        g_strDevice = "Other"
        Dim lstErrors As New List(Of String)
        Dim handler As New Threading.ThreadExceptionEventHandler(Sub(s, e) lstErrors.Add(e.Exception.Message))
        AddHandler Application.ThreadException, handler
        Try
            For Each f As Form In New Form() {New frmLogin, New frmItems(True), New frmInventoryControl(True), New frmReceipt, New frmReceiptInput, New frmScanItems, New frmAssetsLookup(True)}
                Using f
                    f.Show()
                    UiHelper.Pump(300)
                    For Each strEvent In {"OnActivated", "OnDeactivate"}
                        Try
                            ' OnActivated and OnDeactivate are protected, so they are raised
                            ' through reflection. An exception inside them comes back wrapped in
                            ' TargetInvocationException.
                            GetType(Form).GetMethod(strEvent, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, New Object() {EventArgs.Empty})
                        Catch ex As Reflection.TargetInvocationException
                            lstErrors.Add(f.Name & "." & strEvent & ": " & ex.InnerException.Message)
                        End Try
                    Next
                    f.Close()
                End Using
            Next
        Finally
            ' The handler is removed even when a screen fails, so later tests do not collect into
            ' this list.
            RemoveHandler Application.ThreadException, handler
        End Try
        Assert.Empty(lstErrors)
    End Sub

    <Fact>
    Public Sub SettingsExportTestsMapTheShareAndWriteIntoEachFolder()
        UiHelper.OnForm(Of frmSettings)(Sub(f)
                                              ' The first test, on a missing folder, fails with a
                                              ' message naming it. The second, on the share,
                                              ' succeeds, and the folder test then writes Test.txt
                                              ' into each of the three named folders.
                                              f.txtExportUNCPath.Text = Path.Combine(m_strShare, "missing")
                                              UiHelper.Tap(f.btnExportTest)
                                              f.txtExportUNCPath.Text = m_strShare
                                              UiHelper.Tap(f.btnExportTest)
                                              f.txtExportFolderLoadRic.Text = "RIC"
                                              f.txtExportFolderReceipt.Text = "Receipt"
                                              f.txtExportFolderStocktake.Text = "Stocktake"
                                              UiHelper.Tap(f.btnExportContTest)
                                              ' A server tried and not saved is dropped by Cancel.
                                              f.txtDBPort.Text = "1"
                                              UiHelper.Tap(f.btnDBTestConnection)
                                              f.btnCancel.PerformClick()
                                          End Sub)
        ' Taken before the dialog opens, so the comparison afterwards shows that Cancel kept the
        ' connection string the failed port 1 test had tried.
        Dim strSqlConnection As String = g_strSQLConnectionString
        Using f As New frmSettings
            f.ShowDialog()
        End Using
        Assert.Equal(strSqlConnection, g_strSQLConnectionString)
        Assert.Equal(4, UiHelper.Messages.Count)
        Assert.Contains("missing", UiHelper.Messages(0))
        Assert.Equal({"Test Successfully!", "Test Successfully!", "Connection Failure!"}, UiHelper.Messages.Skip(1).ToArray())
        For Each strFolder In {"RIC", "Receipt", "Stocktake"}
            Assert.True(File.Exists(Path.Combine(m_strShare, strFolder, "Test.txt")))
        Next
    End Sub

End Class
