''' <summary>
''' Tests the asset screens and the RFID tag screens from start to finish. Each test builds a new
''' local database, export share and scanner, seeds the asset lookup tables and one parent asset,
''' and points the RFID reader at an empty text file. Actions are registered with UiHelper.OnForm,
''' and then the first form is opened with ShowDialog, so each action runs on its form as the
''' screens open one inside another. Values are captured into locals inside the actions and checked
''' only after the dialog returns. Pull feeds tag reads into the reader's file, and the assertions
''' check screen text, the messages UiHelper records, database rows and the CSV files written to the
''' device directories.
''' </summary>
<Collection("UI")>
Public Class AssetTests

    ''' <summary>
    ''' Path of the file the reader takes tag reads from, through RFID_TAG_FILE. Pull appends one
    ''' tag ID per line, and the constructor empties the file before each test.
    ''' </summary>
    Private ReadOnly m_strTags As String

    ''' <summary>
    ''' xUnit builds a new instance for every test, so every test starts from this fresh database,
    ''' share, scanner and tag file. The database must exist before the seed inserts run, and the
    ''' asset directory must exist because the add and edit screens write their CSV exports into it.
    ''' </summary>
    Public Sub New()
        TestEnvironment.NewDatabase()
        TestEnvironment.NewShare()
        TestEnvironment.NewScanner()
        Directory.CreateDirectory(g_strDeviceAssetDir)
        ' These rows fill the status, work area, critical factor, cost centre, location and parent
        ' pickers. A000 is the only asset, and its tag is the one the lookup and edit tests read
        ' to find it. Status S2 and work area W2 exist only so that the edit test has other values
        ' to switch to.
        For Each strSQL In {"INSERT INTO tbAssetStatus VALUES ('S1', 'In service'), ('S2', 'Retired')",
                            "INSERT INTO tbAssetWorkArea VALUES ('W1', 'Station'), ('W2', 'Depot')",
                            "INSERT INTO tbAssetCriticalFactor VALUES ('C1', 'High')",
                            "INSERT INTO tbAssetCostCenter VALUES ('CC1', 'Fleet')",
                            "INSERT INTO tbAssetCode VALUES ('AC1', 'Pump')",
                            "INSERT INTO tbAssetLocation VALUES ('LOC1')",
                            "INSERT INTO tbAssetGroupCode VALUES ('G1', 'Plant')",
                            "INSERT INTO tbAssetManufacturer VALUES ('M1', 'Maker')",
                            "INSERT INTO tbAssetModel VALUES ('M1', 'MD1', 'Model one')",
                            "INSERT INTO tbAssetWorkGroup VALUES ('WG1')",
                            "INSERT INTO tbAsset (AssetNo, AssetType, AssetShortDescription, AssetStatusNo, WorkAreaNo, RFIDNo) VALUES ('A000', 'E', 'Parent pump', 'S1', 'W1', 'E00000000000000000000001')"}
            TestEnvironment.Query(strSQL)
        Next
        ' Writing an empty file means no read from an earlier test is waiting in it. The variable
        ' is set before any form opens, so the reader the forms start uses this file.
        m_strTags = Path.Combine(Environment.CurrentDirectory, "tags.txt")
        File.WriteAllText(m_strTags, "")
        Environment.SetEnvironmentVariable("RFID_TAG_FILE", m_strTags)
        ' This is a global, so it is set again for every test rather than left as an earlier test
        ' put it.
        g_blnRFIDEnableAssignTag = True
    End Sub

    ''' <summary>
    ''' One trigger pull reading the tag, given time for the screen and the reader to act.
    ''' </summary>
    Private Sub Pull(ByVal strTagID As String)
        ' The first pump lets the form finish opening and start reading before the tag arrives.
        ' The second pump lets the read be handled, so the caller sees its effect on the form
        ' straight after Pull returns.
        UiHelper.Pump(400)
        File.AppendAllText(m_strTags, strTagID & vbLf)
        UiHelper.Pump(1200)
    End Sub

    <Fact>
    Public Sub NewAssetRewritesADefaultTagAndIsSavedAndExported()
        Dim strRewritten As String = Nothing
        Dim strAfterIgnored As String = Nothing
        Dim strReadBack As String = Nothing
        ' Clicking New Asset opens frmAssetsAdd and runs the action registered next. Once that
        ' form closes, the exit tap closes the menu and ends the ShowDialog below.
        UiHelper.OnForm(Of frmAssetsMenu)(Sub(f)
                                                f.btnNewAsset.PerformClick()
                                                UiHelper.Tap(f.pbExit)
                                            End Sub)
        UiHelper.OnForm(Of frmAssetsAdd)(Sub(f)
                                               ' The first Save must wait until the combo boxes are
                                               ' loaded. It is made with the Asset No empty, which
                                               ' gives the first expected message, "Please enter
                                               ' Asset No!".
                                               UiHelper.WaitFor(Function() f.cboStatus.Items.Count > 0)
                                               f.btnSave.PerformClick()
                                               ' Reading the default tag makes the form put a new
                                               ' number in its place. The assertion expects an E,
                                               ' then seventeen digits, then six zeros.
                                               Pull(g_strRFIDDefaultTag)
                                               strRewritten = f.txtRFIDNo.Text
                                               ' The field is cleared so the ignored tag that
                                               ' follows can be seen to leave it empty.
                                               f.txtRFIDNo.Text = ""
                                               Pull(g_strRFIDIgnoreTag)
                                               strAfterIgnored = f.txtRFIDNo.Text
                                               ' Reading the default tag a second time must give
                                               ' the same number as the first rewrite, or the
                                               ' equality assertion fails.
                                               Pull(g_strRFIDDefaultTag)
                                               strReadBack = f.txtRFIDNo.Text
                                               ' A000 is already seeded, so this Save gives "This
                                               ' Asset No already exists in the database!". The
                                               ' next Save uses the new number A001 but still has
                                               ' no status, which gives "Please select Asset
                                               ' Status!".
                                               f.txtAssetNo.Text = "A000"
                                               f.btnSave.PerformClick()
                                               f.txtAssetNo.Text = "A001"
                                               ' The comma in the description checks that the
                                               ' export quotes it as one field.
                                               f.txtShortDesc.Text = "Pump, small"
                                               f.btnSave.PerformClick()
                                               f.cboStatus.SelectedValue = "S1"
                                               f.cboWorkArea.SelectedValue = "W1"
                                               f.cboCritcalFactor.SelectedValue = "C1"
                                               f.cboCostCenter.SelectedValue = "CC1"
                                               ' This action must be registered before
                                               ' btnInputLocation is clicked. The search lists the
                                               ' only seeded location, LOC1, and row 0 of it is
                                               ' selected.
                                               UiHelper.OnForm(Of frmAssetsLocation)(Sub(l)
                                                                                         UiHelper.Tap(l.btnSearch)
                                                                                         l.dgItem.CurrentRowIndex = 0
                                                                                         l.btnSelect.PerformClick()
                                                                                     End Sub)
                                               f.btnInputLocation.PerformClick()
                                               ' The parent is picked by its tag: the pull goes to the lookup in front alone.
                                               UiHelper.OnForm(Of frmAssetsLookup)(Sub(l)
                                                                                       Pull("E00000000000000000000001")
                                                                                       l.dgItem.CurrentRowIndex = 0
                                                                                       l.btnSelect.PerformClick()
                                                                                   End Sub)
                                               ' The lookup registered above opens here. The seeded
                                               ' tag read in it selects A000 as the parent.
                                               f.btnInputParentAssetNo.PerformClick()
                                               f.btnSave.PerformClick()
                                               ' A Save that is refused leaves DialogResult at None
                                               ' and the form open. Tapping exit then ends the
                                               ' dialog, so the nested ShowDialog calls can return
                                               ' instead of the test hanging.
                                               If f.DialogResult = DialogResult.None Then UiHelper.Tap(f.pbExit)
                                           End Sub)
        ' Opening the menu starts the chain of registered actions. Everything captured above is
        ' set by the time ShowDialog returns.
        Using f As New frmAssetsMenu
            f.ShowDialog()
        End Using

        Assert.Matches("^E\d{17}000000$", strRewritten)
        Assert.Equal("", strAfterIgnored)
        Assert.Equal(strRewritten, strReadBack)
        ' One message comes from each Save, in order. The final Save is the only one that
        ' succeeds.
        Assert.Equal({"Please enter Asset No!", "This Asset No already exists in the database!", "Please select Asset Status!", "Saved Successfully!"}, UiHelper.Messages.ToArray())
        Dim dr As DataRow = TestEnvironment.Query("SELECT * FROM tbAsset WHERE AssetNo='A001'").Rows(0)
        Assert.Equal({"S1", "W1", "LOC1", "A000", strRewritten}, {dr("AssetStatusNo"), dr("WorkAreaNo"), dr("AssetLocationNo"), dr("ParentAssetNo"), dr("RFIDNo")})
        ' Single requires exactly one line in AssetAdd.csv, so none of the refused Saves exported
        ' anything.
        Dim strLine As String = File.ReadAllLines(Path.Combine(g_strDeviceAssetDir, "AssetAdd.csv")).Single()
        ' The fields run asset no, type, quoted description, an empty field, then status, work
        ' area, critical factor and cost centre. The line ends with the rewritten tag.
        Assert.StartsWith("A001,E,""Pump, small"",,S1,W1,C1,CC1,", strLine)
        Assert.EndsWith("," & strRewritten, strLine)
    End Sub

    <Fact>
    Public Sub LookupByTagThenEditSavesAndExports()
        Dim strFoundAfterEdit As String = Nothing
        Dim blnEmptyEditOpened As Boolean
        UiHelper.OnForm(Of frmAssetsMenu)(Sub(f)
                                                ' Lookup/Edit opens frmAssetsLookup. The menu is
                                                ' closed by the exit tap once the lookup returns.
                                                f.btnLookupEditAsset.PerformClick()
                                                UiHelper.Tap(f.pbExit)
                                            End Sub)
        UiHelper.OnForm(Of frmAssetsLookup)(Sub(f)
                                                  ' The tag read in the lookup searches for A000. The
                                                  ' row selected below opens frmAssetsEdit, which runs
                                                  ' the action registered next.
                                                  Pull("E00000000000000000000001")
                                                  UiHelper.OnForm(Of frmAssetsEdit)(Sub(ed)
                                                                                        ed.cboStatus.SelectedValue = "S2"
                                                                                        ed.cboWorkArea.SelectedValue = "W2"
                                                                                        ' A tag read in the edit form puts the new tag in
                                                                                        ' place of A000's current one before the Save.
                                                                                        Pull("E00000000000000000000002")
                                                                                        ed.btnSave.PerformClick()
                                                                                        If ed.DialogResult = DialogResult.None Then UiHelper.Tap(ed.pbExit)
                                                                                    End Sub)
                                                  f.dgItem.CurrentRowIndex = 0
                                                  f.btnSelect.PerformClick()
                                                  ' Back from Edit, a tag read searches again.
                                                  Pull("E00000000000000000000002")
                                                  ' The record count and the tag field are joined, so
                                                  ' one string shows that a search by the new tag
                                                  ' found exactly one asset.
                                                  strFoundAfterEdit = f.lblTotalRecord.Text & " " & f.txtRFIDTag.Text
                                                  ' Edit on a search that found nothing opens no edit form.
                                                  f.txtAssetNo.Text = "NONE"
                                                  f.txtRFIDTag.Text = ""
                                                  UiHelper.Tap(f.btnSearch)
                                                  ' This action runs only if an edit form opens. It
                                                  ' sets the flag and cancels, so a wrong opening is
                                                  ' caught without blocking the test.
                                                  UiHelper.OnForm(Of frmAssetsEdit)(Sub(ed)
                                                                                        blnEmptyEditOpened = True
                                                                                        ed.DialogResult = DialogResult.Cancel
                                                                                    End Sub)
                                                  f.btnSelect.PerformClick()
                                                  ' Cancel closes the lookup, and the menu's exit tap
                                                  ' then ends the test's dialog.
                                                  f.btnCancel.PerformClick()
                                              End Sub)
        Using f As New frmAssetsMenu
            f.ShowDialog()
        End Using

        ' The edit Save is the only message. Select on an empty result list shows none.
        Assert.Equal({"Saved Successfully!"}, UiHelper.Messages.ToArray())
        Assert.Equal("1 E00000000000000000000002", strFoundAfterEdit)
        Assert.False(blnEmptyEditOpened)
        Dim dr As DataRow = TestEnvironment.Query("SELECT * FROM tbAsset WHERE AssetNo='A000'").Rows(0)
        Assert.Equal({"S2", "W2", "E00000000000000000000002"}, {dr("AssetStatusNo"), dr("WorkAreaNo"), dr("RFIDNo")})
        ' The edit export has six fields: asset no, status, work area, two empty fields and the
        ' tag.
        Assert.Equal({"A000,S2,W2,,,E00000000000000000000002"}, File.ReadAllLines(Path.Combine(g_strDeviceAssetDir, "AssetEdit.csv")))
    End Sub

    <Fact>
    Public Sub AssignRFIDTagOpenedDirectlyLooksUpSavesAndExportsTags()
        ' The tag export writes into this directory, and the constructor does not create it.
        Directory.CreateDirectory(g_strDeviceRFIDTagDir)
        Dim strUnknown As String = Nothing
        Dim strFound As String = Nothing
        Dim strAfterFailedExport As String = Nothing
        UiHelper.OnForm(Of frmAssignRFIDTag)(Sub(f)
                                                   ' An unknown tag fills lblMsg with a text starting
                                                   ' "Tag ID not found in database." rather than a
                                                   ' description.
                                                   Pull("E00000000000000000000009")
                                                   strUnknown = f.lblMsg.Text
                                                   f.txtItemDesc.Text = "Pump hose"
                                                   f.btnSave.PerformClick()
                                                   ' Once the description is saved, reading the same
                                                   ' tag again finds the record and shows the stored
                                                   ' description.
                                                   Pull("E00000000000000000000009")
                                                   strFound = f.txtItemDesc.Text
                                                   ' A share that cannot be reached is no success.
                                                   Dim strShare As String = g_strExportFolderUNCPath
                                                   ' The export path is pointed at a folder under the
                                                   ' share that does not exist, and it is put back
                                                   ' before the second export. This error is the test's
                                                   ' only recorded message, as Single requires.
                                                   g_strExportFolderUNCPath = Path.Combine(strShare, "missing")
                                                   f.btnExport.PerformClick()
                                                   strAfterFailedExport = f.lblMsg.Text
                                                   g_strExportFolderUNCPath = strShare
                                                   f.btnExport.PerformClick()
                                                   f.btnClose.PerformClick()
                                               End Sub)
        Using f As New frmAssignRFIDTag
            f.ShowDialog()
        End Using
        Assert.StartsWith("Tag ID not found in database.", strUnknown)
        Assert.Equal("Pump hose", strFound)
        Assert.NotEqual("Exported successfully!", strAfterFailedExport)
        Assert.Contains("The network name cannot be found", UiHelper.Messages.Single())
        ' Single requires exactly one RFIDTag_*.csv after both exports. It holds a quoted header
        ' and the one saved tag.
        Dim strFile As String = Directory.GetFiles(g_strDeviceRFIDTagDir, "RFIDTag_*.csv").Single()
        Assert.Equal({"""TagID"",""ItemDescription""", """E00000000000000000000009"",""Pump hose"""}, File.ReadAllLines(strFile))
    End Sub

    <Fact>
    Public Sub AReaderThatCannotConnectLeavesScanningAndTheScreensWorking()
        Dim lstErrors As New List(Of String)
        Dim strScanned As String = Nothing
        ' Clicks the form's new-number button and records any exception under the form's name. The
        ' form is closed either way, so its ShowDialog returns.
        Dim pressNewNumber = Sub(f As Form, btn As Button)
                                 Try
                                     btn.PerformClick()
                                 Catch ex As Exception
                                     lstErrors.Add(f.Name & ": " & ex.Message)
                                 End Try
                                 f.Close()
                             End Sub
        ' The port cannot be read, so no reader connects.
        g_strRFIDPort = "none"
        ' Finally puts the port value back even when a screen throws, so later tests get a reader
        ' port again.
        Try
            UiHelper.OnForm(Of frmAssetsLookup)(Sub(f)
                                                      ' Scanning still works with no reader: the scanned
                                                      ' asset no fills the search field and finds the one
                                                      ' seeded asset.
                                                      TestEnvironment.Scan("A000")
                                                      strScanned = f.txtAssetNo.Text & ":" & f.lblTotalRecord.Text
                                                      f.Close()
                                                  End Sub)
            Using f As New frmAssetsLookup(True)
                f.ShowDialog()
            End Using
            UiHelper.OnForm(Of frmAssetsAdd)(Sub(f) pressNewNumber(f, f.btnCreateNewRFID))
            Using f As New frmAssetsAdd("")
                f.ShowDialog()
            End Using
            UiHelper.OnForm(Of frmAssetsEdit)(Sub(f) pressNewNumber(f, f.btnCreateNewRFID))
            Using f As New frmAssetsEdit("A000")
                f.ShowDialog()
            End Using
            UiHelper.OnForm(Of frmAssignRFIDTag)(Sub(f)
                                                       ' A tag is set first, so the button has a current
                                                       ' tag to work from on this screen.
                                                       f.txtRFIDTag.Text = "E00000000000000000000001"
                                                       pressNewNumber(f, f.btnCreateNewRFID)
                                                   End Sub)
            Using f As New frmAssignRFIDTag
                f.ShowDialog()
            End Using
        Finally
            g_strRFIDPort = "5084"
        End Try
        ' A000:1 means the scan filled the field and the search found one record. An empty list
        ' means no screen's new-number button threw.
        Assert.Equal("A000:1", strScanned)
        Assert.Empty(lstErrors)
    End Sub

End Class
