''' <summary>
''' Tests login, the settings screen, item lookup and the code checks against the central SQL Server
''' database. The constructor builds and seeds a new central server before each test. The screen
''' tests register their actions with UiHelper.OnForm and open the first form modally, capturing
''' values into locals that are checked after the dialog returns. The other tests call the clsDB
''' query helpers directly and compare their row counts, values and true or false results with the
''' seeded rows.
''' </summary>
<Collection("UI")>
Public Class CentralServerTests

    Public Sub New()
        TestEnvironment.NewCentralServer()
        TestEnvironment.SeedCentral()
    End Sub

    ''' <summary>
    ''' Opens one login form, enters the code and password, and returns how the dialog ended. A
    ''' refused login leaves DialogResult at None and the form open, so Cancel closes it and the
    ''' result is Cancel; an accepted login returns OK.
    ''' </summary>
    Private Function TryLogin(ByVal strCode As String, ByVal strPassword As String) As DialogResult
        Dim result As DialogResult
        UiHelper.OnForm(Of frmLogin)(Sub(f)
                                           f.txtUsername.Text = strCode
                                           f.txtPassword.Text = strPassword
                                           f.btnOK.PerformClick()
                                           If f.DialogResult = DialogResult.None Then f.btnCancel.PerformClick()
                                       End Sub)
        Using f As New frmLogin
            result = f.ShowDialog()
        End Using
        Return result
    End Function

    <Fact>
    Public Sub LoginWithKnownCodeAndPasswordSetsTheRequestor()
        ' The requestor is cleared first, so the assertions prove the login set it.
        g_strRequestorID = ""
        Assert.Equal(DialogResult.OK, TryLogin("jsmith", "<LOGIN_PASSWORD>"))
        Assert.Empty(UiHelper.Messages)
        Assert.Equal("jsmith", g_strLoginID)
        Assert.Equal("jsmith", g_strRequestorID)
        Assert.Equal("John Smith", g_strRequestorName)
    End Sub

    <Fact>
    Public Sub LoginRefusesUnknownCodeWrongPasswordAndEmptyFields()
        ' The first two logins reach the check of code and password. The empty-field logins are
        ' refused before that, with their own messages, as the message order shows.
        Assert.Equal(DialogResult.Cancel, TryLogin("NOBODY", "<LOGIN_PASSWORD>"))
        Assert.Equal(DialogResult.Cancel, TryLogin("JSMITH", "wrong"))
        Assert.Equal(DialogResult.Cancel, TryLogin("", "x"))
        Assert.Equal(DialogResult.Cancel, TryLogin("JSMITH", ""))
        Assert.Equal({"Invalid Login Code or Password.", "Invalid Login Code or Password.", "Please enter Login Code.", "Please enter Password."}, UiHelper.Messages.ToArray())
    End Sub

    <Fact>
    Public Sub ScanFillsTheLoginCode()
        ' The constructor makes no scanner, so this test creates its own.
        TestEnvironment.NewScanner()
        Dim strScanned As String = Nothing
        UiHelper.OnForm(Of frmLogin)(Sub(f)
                                           TestEnvironment.Scan("JSMITH")
                                           strScanned = f.txtUsername.Text
                                           f.btnCancel.PerformClick()
                                       End Sub)
        Using f As New frmLogin
            f.ShowDialog()
        End Using
        Assert.Equal("JSMITH", strScanned)
    End Sub

    <Fact>
    Public Sub ItemLookupSearchesByIdAndDescription()
        ' The first argument is the item ID and the second a description filter. An empty filter
        ' returns the item, "hose" matches it and "ladder" does not. Values come back as strings,
        ' such as "10" for the quantity on hand.
        Dim dtByID As DataTable = clsDBItem.GetItemSQL("ITEM1", "")
        Assert.Equal(1, dtByID.Rows.Count)
        Assert.Equal("B1", dtByID.Rows(0)("BinID"))
        Assert.Equal("10", dtByID.Rows(0)("OnHandQty"))
        Assert.Equal("EA", dtByID.Rows(0)("UnitOfMeasure"))
        Assert.Equal(1, clsDBItem.GetItemSQL("ITEM1", "hose").Rows.Count)
        Assert.Equal(0, clsDBItem.GetItemSQL("ITEM1", "ladder").Rows.Count)
        Assert.Equal(0, clsDBItem.GetItemSQL("ITEM9", "").Rows.Count)
    End Sub

    <Fact>
    Public Sub FinanceCodeAndShipToChecks()
        ' Each check returns True for the seeded code and False for an unknown one.
        Assert.True(clsDBCostCentre.CheckCostCentreSQL("CC1"))
        Assert.False(clsDBCostCentre.CheckCostCentreSQL("CC9"))
        Assert.True(clsDBAccount.CheckAccountSQL("260"))
        Assert.False(clsDBAccount.CheckAccountSQL("999"))
        Assert.True(clsDBFund.CheckFundSQL("F1"))
        Assert.False(clsDBFund.CheckFundSQL("F9"))
        Assert.True(clsDBProject.CheckProjectSQL("P1"))
        Assert.False(clsDBProject.CheckProjectSQL("P2"))
        ' The link check takes the whole combination of entity, cost centre, account, fund and
        ' project. Changing only the project to P2 makes it fail.
        Assert.True(clsDBValidAccountLink.CheckValidAccountLinkSQL("DFES", "CC1", "260", "F1", "P1"))
        Assert.False(clsDBValidAccountLink.CheckValidAccountLinkSQL("DFES", "CC1", "260", "F1", "P2"))
        Assert.True(clsDBShipTo.CheckShipToSQL("ST01"))
        Assert.False(clsDBShipTo.CheckShipToSQL("ST99"))
        Assert.Equal("Main Store", clsDBShipTo.GetShipToSQL("ST", "").Rows(0)("Name"))
        Assert.Equal("EA", clsDBUOM.GetUOMSQL().Rows(0)("UnitOfMeasure"))
    End Sub

    <Fact>
    Public Sub ServerErrorsReachTheProgramAsSqlException()
        ' An error raised by the server reaches the caller as a SqlException whose message names
        ' the missing object.
        Dim ex = Assert.Throws(Of SqlClient.SqlException)(Sub() TestEnvironment.Central("SELECT x FROM nowhere"))
        Assert.Contains("nowhere", ex.Message)
    End Sub

    <Fact>
    Public Sub SettingsBehindTheAdminPasswordTestQueryAndSaveTheServer()
        Dim strQueryCount As String = Nothing
        Dim strInsertCount As String = Nothing
        UiHelper.OnForm(Of frmLogin)(Sub(f)
                                           ' The settings icon opens frmAdminPass, whose action
                                           ' below runs. The login form is cancelled once the
                                           ' settings form has closed.
                                           UiHelper.Tap(f.pbSetting)
                                           f.btnCancel.PerformClick()
                                       End Sub)
        ' A password set in AppSettings.xml takes the built-in one's place.
        g_AppSettings.AdminPassword = "<CHANGED_PASSWORD>"
        Dim blnBuiltInRefused As Boolean
        UiHelper.OnForm(Of frmAdminPass)(Sub(f)
                                               f.txtPassword.Text = "<ADMIN_PASSWORD>"
                                               f.btnOk.PerformClick()
                                               ' A refused password leaves DialogResult at None,
                                               ' which is taken as the built-in password being
                                               ' refused.
                                               blnBuiltInRefused = f.DialogResult = DialogResult.None
                                               f.txtPassword.Text = "<CHANGED_PASSWORD>"
                                               f.btnOk.PerformClick()
                                           End Sub)
        UiHelper.OnForm(Of frmSettings)(Sub(f)
                                              ' Put back at once, so tests that run later find the
                                              ' built-in password in the settings again.
                                              g_AppSettings.AdminPassword = g_AdminPassword
                                              UiHelper.Tap(f.btnDBTestConnection)
                                              ' The correct password is kept so that it can be put
                                              ' back after the failing test. The three tests give
                                              ' success, failure and success, in that order.
                                              Dim strPassword As String = f.txtDBPassword.Text
                                              f.txtDBPassword.Text = "wrong"
                                              UiHelper.Tap(f.btnDBTestConnection)
                                              f.txtDBPassword.Text = strPassword
                                              UiHelper.Tap(f.btnDBTestConnection)
                                              f.txtSQLQuery.Text = "INSERT INTO DBSpcde..requestor VALUES ('AJONES', 'Ann Jones', 'DFES')"
                                              UiHelper.Tap(f.btnExecSQLQuery)
                                              ' The insert returns no rows, so the count shown is
                                              ' 0. The select that follows counts the seeded
                                              ' requestor and AJONES, giving 2, which shows the
                                              ' insert took effect.
                                              strInsertCount = f.lblSQLQueryTotalRecord.Text
                                              f.txtSQLQuery.Text = "SELECT requestor_id, name FROM DBSpcde..requestor"
                                              UiHelper.Tap(f.btnExecSQLQuery)
                                              strQueryCount = f.lblSQLQueryTotalRecord.Text
                                              f.btnSave.PerformClick()
                                          End Sub)
        Using f As New frmLogin
            f.ShowDialog()
        End Using

        Assert.True(blnBuiltInRefused)
        Assert.Equal({"Wrong password.", "Connection Successful!", "Connection Failure!", "Connection Successful!", "Saved successfully!"}, UiHelper.Messages.ToArray())
        Assert.Equal("0", strInsertCount)
        Assert.Equal("2", strQueryCount)
        ' Comparing the port in the global connection string with the one in reloaded settings
        ' shows that Save wrote the server to the stored settings.
        Dim strPort As String = clsMethods.GetSQLServerDetails(g_strSQLConnectionString).SQLPort
        Assert.Equal(strPort, clsMethods.GetSQLServerDetails(clsSettings.LoadSettings().SQLConnectionString).SQLPort)
        Assert.Equal("Ann Jones", clsDBRequestor.GetRequestorSQL("AJONES"))
    End Sub

    <Fact>
    Public Sub ItemLookupFromTheMenuSearchesByTypedAndScannedId()
        TestEnvironment.NewScanner()
        Dim strTyped As String = Nothing
        Dim strScanned As String = Nothing
        Dim blnSyncOnAfterNo As Boolean
        UiHelper.OnForm(Of frmMenu)(Sub(f)
                                          ' Item Lookup opens frmItems, whose action runs before
                                          ' control comes back here.
                                          f.btnItemLookup.PerformClick()
                                          ' Staying after No keeps the sync detection on.
                                          UiHelper.Answers.Enqueue("No")
                                          UiHelper.Tap(f.pbExit)
                                          blnSyncOnAfterNo = g_tmrSyncDetect.Enabled
                                          UiHelper.Tap(f.pbExit)
                                      End Sub)
        UiHelper.OnForm(Of frmItems)(Sub(f)
                                           f.txtItemID.Text = "ITEM1"
                                           UiHelper.Tap(f.btnSearchItemCode)
                                           strTyped = f.lblTotalRecord.Text
                                           f.txtItemID.Text = ""
                                           ' The label is cleared, so the count after the scan
                                           ' cannot be left over from the typed search.
                                           f.lblTotalRecord.Text = ""
                                           TestEnvironment.Scan("ITEM1")
                                           strScanned = f.txtItemID.Text & ":" & f.lblTotalRecord.Text
                                           f.Close()
                                       End Sub)
        Using f As New frmMenu
            Assert.Equal(DialogResult.Cancel, f.ShowDialog())
        End Using
        Assert.Equal("1", strTyped)
        Assert.Equal("ITEM1:1", strScanned)
        Assert.True(blnSyncOnAfterNo)
    End Sub

    <Fact>
    Public Sub ItemPickedWithoutTheOnHandColumnKeepsEachValue()
        Dim strPicked As String = Nothing
        UiHelper.OnForm(Of frmItems)(Sub(f)
                                           f.txtItemID.Text = "ITEM1"
                                           UiHelper.Tap(f.btnSearchItemCode)
                                           f.dgItem.CurrentRowIndex = 0
                                           f.btnSelect.PerformClick()
                                           ' If Select left the form open, Cancel closes it, and
                                           ' then no values are read.
                                           If f.DialogResult = DialogResult.None Then f.btnCancel.PerformClick()
                                       End Sub)
        ' Picking row 0 must fill ItemID, BinID and UOM with that row's values when the form is
        ' built with these arguments, and must show no message.
        Using f As New frmItems(True, False)
            If f.ShowDialog() = DialogResult.OK Then strPicked = String.Join(",", f.ItemID, f.BinID, f.UOM)
        End Using
        Assert.Equal("ITEM1,B1,EA", strPicked)
        Assert.Empty(UiHelper.Messages)
    End Sub

    <Fact>
    Public Sub LoginCodeInputListsTheRequestorsMatchingAnyTypedText()
        Dim lstShown As New List(Of String)
        UiHelper.OnForm(Of frmLoginInput)(Sub(f)
                                                ' OnKeyUp is protected, so it is raised through
                                                ' reflection. "js" must list one requestor. "J*" and
                                                ' "[%" must leave the list hidden, and an exception
                                                ' would record its message instead.
                                                For Each strTyped In {"js", "J*", "[%"}
                                                    f.txtInputValue.Text = strTyped
                                                    Try
                                                        GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.txtInputValue, New Object() {New KeyEventArgs(Keys.S)})
                                                        lstShown.Add(If(f.lstRequester.Visible, f.lstRequester.Items.Count.ToString(), "hidden"))
                                                    Catch ex As Reflection.TargetInvocationException
                                                        lstShown.Add(ex.InnerException.Message)
                                                    End Try
                                                Next
                                                f.btnCancel.PerformClick()
                                            End Sub)
        Using f As New frmLoginInput("Please enter Login Code:", "")
            f.ShowDialog()
        End Using
        Assert.Equal({"1", "hidden", "hidden"}, lstShown.ToArray())
    End Sub

End Class
