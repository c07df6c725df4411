''' <summary>
''' Checks that clsSettings values saved to a settings file by SaveSettings come back the same from
''' LoadSettings, and that a truncated file yields default values instead of failing. It also checks
''' that clsMethods splits a connection string into its fields and rebuilds it. Each test works in
''' its own folder from TestEnvironment.NewFolder.
''' </summary>
<Collection("UI")>
Public Class SettingsTests

    <Fact>
    Public Sub SettingsSavedAreLoadedBack()
        Dim strFile As String = Path.Combine(TestEnvironment.NewFolder(), "AppSettings.xml")
        Dim objSettings As New clsSettings
        objSettings.CurrentNBRRef = "0000042"
        objSettings.RFIDEnableAssignTag = True
        objSettings.SQLConnectionString = "Data Source=srv,1500;Initial Catalog=db;User ID=u;Password=p"
        objSettings.SaveSettings(strFile)

        Dim objLoaded As clsSettings = clsSettings.LoadSettings(strFile)
        Assert.Equal("0000042", objLoaded.CurrentNBRRef)
        Assert.True(objLoaded.RFIDEnableAssignTag)
        Assert.Equal(objSettings.SQLConnectionString, objLoaded.SQLConnectionString)
    End Sub

    <Fact>
    Public Sub UnreadableSettingsFileGivesDefaults()
        Dim strFile As String = Path.Combine(TestEnvironment.NewFolder(), "AppSettings.xml")
        ' The file stops in the middle of an element, so it cannot be parsed; the expected value
        ' is whatever a new clsSettings holds.
        File.WriteAllText(strFile, "<clsSettings><CurrentNBRRef>")
        Assert.Equal(New clsSettings().CurrentNBRRef, clsSettings.LoadSettings(strFile).CurrentNBRRef)
    End Sub

    <Fact>
    Public Sub ConnectionStringIsSplitAndBuiltBack()
        Dim objDetails As clsSQLServerDetails = clsMethods.GetSQLServerDetails("Data Source=127.0.0.1,1433; Initial Catalog=Addon; User ID=sa; Password=<password>;")
        Assert.Equal("127.0.0.1", objDetails.SQLServerName)
        Assert.Equal("1433", objDetails.SQLPort)
        Assert.Equal("Addon", objDetails.SQLDatabaseName)
        Assert.Equal("sa", objDetails.SQLUsername)
        Assert.Equal("<password>", objDetails.SQLPassword)
        Dim strBuilt As String = clsMethods.BuildSQLConnectionString(objDetails)
        ' The rebuilt string drops the spaces after semicolons and the trailing semicolon, and
        ' inserts Persist Security Info=True after the catalog.
        Assert.Equal("Data Source=127.0.0.1,1433;Initial Catalog=Addon;Persist Security Info=True;User ID=sa;Password=<password>", strBuilt)
        Assert.Equal("1433", clsMethods.GetSQLServerDetails(strBuilt).SQLPort)
    End Sub

    <Fact>
    Public Sub ConnectionStringWithoutPortThrows()
        ' Data Source here has no comma and port after the server name, so splitting it fails.
        Assert.ThrowsAny(Of Exception)(Function() clsMethods.GetSQLServerDetails("Data Source=srv;Initial Catalog=db;User ID=u;Password=p"))
    End Sub

End Class
