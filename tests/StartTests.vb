<Collection("UI")>
Public Class StartTests

    <Fact>
    Public Sub SplashCreatesAndUpgradesTheLocalDatabase()
        TestEnvironment.NewDatabase()

        Assert.Empty(UiHelper.Messages)
        ' Only sqlite_master rows of type 'table' are taken, so views and indexes are not counted.
        Dim lstTables = TestEnvironment.Query("SELECT name FROM sqlite_master WHERE type='table'").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToList()
        For Each strTable In {"tbConfig", "tbUsers", "tbStocktake", "tbLoadRic", "tbLoadReceipt", "tbAccount", "tbCostCentre", "tbFund", "tbItem", "tbProject", "tbReasonCode", "tbReceiptShipTo", "tbRequestor", "tbUnitOfMeasure", "tbValidAccountLink", "tbDBVersion", "tbRFIDTag", "tbAsset", "tbAssetStatus", "tbAssetWorkArea", "tbAssetCriticalFactor", "tbAssetCostCenter", "tbAssetCode", "tbAssetLocation", "tbAssetGroupCode", "tbAssetManufacturer", "tbAssetModel", "tbAssetWorkGroup"}
            Assert.Contains(strTable, lstTables)
        Next
        Assert.Equal("1.0.0.20", TestEnvironment.Query("SELECT Value FROM tbDBVersion WHERE Property='DatabaseVersion'").Rows(0)(0))
        ' The 1.0.0.6 step widens the columns that CreateTableStocktake made narrower.
        Dim strSchema As String = CStr(TestEnvironment.Query("SELECT sql FROM sqlite_master WHERE name='tbStocktake'").Rows(0)(0))
        Assert.Contains("[SiteID] NVARCHAR(20)", strSchema)
        Assert.Contains("[StockYear] NVARCHAR(10)", strSchema)
        Assert.Equal(1, TestEnvironment.Query("SELECT COUNT(*) FROM tbConfig").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub SplashOnAnExistingDatabaseChangesNothing()
        TestEnvironment.NewDatabase()
        ' Every object's sql text is joined in name order, so any added, dropped or altered object
        ' changes the string.
        Dim strBefore As String = String.Join(";", TestEnvironment.Query("SELECT sql FROM sqlite_master ORDER BY name").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()))
        Using f As New frmSplash
            f.ShowDialog()
        End Using
        Dim strAfter As String = String.Join(";", TestEnvironment.Query("SELECT sql FROM sqlite_master ORDER BY name").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()))
        Assert.Equal(strBefore, strAfter)
        Assert.Empty(UiHelper.Messages)
    End Sub

End Class

''' <summary>
''' Every class in the "UI" collection runs alone, since they share globals and the working
''' directory.
''' </summary>
<CollectionDefinition("UI", DisableParallelization:=True)>
Public Class UiCollection
End Class
