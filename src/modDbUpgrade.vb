Imports System.Data.SqlServerCe

''' <summary>
''' Because this is a Module, its members are shared and can be used without qualification. Its Sub
''' New runs once, the first time any member is touched, so g_udUpgrades is filled before its first
''' read. g_udUpgrades is a public, non-ReadOnly field, so any caller can replace it after Sub New
''' has set it. The rest of the program reaches the upgrade list only through this field.
''' </summary>
Module modDbUpgrade

    ' Upgrades available
    Public g_udUpgrades As UpgradeDatabase

    Sub New()

        ' Get the database version
        Dim strGetDbVersion As String = _
            "SELECT [Value]" & _
            " FROM [tbDBVersion]" & _
            " WHERE [Property] = 'DatabaseVersion'"

        ' Update the database version
        Dim strUpdateDbVersion As String = _
            "UPDATE [tbDBVersion]" & _
            " SET [Value] = @Value" & _
            " WHERE [Property] = 'DatabaseVersion'"

        ' Write the database version
        Dim strWriteDbVersion As String = _
            "INSERT INTO [tbDBVersion] ([Property], [Value])" & _
            " VALUES ('DatabaseVersion', @Value)"

        ' Upgrades
        g_udUpgrades = New UpgradeDatabase(strGetDbVersion, strUpdateDbVersion, strWriteDbVersion, _
            New UpgradeVersion() {New UpgradeVersion("1.0.0.0", _
            New UpgradeEntryVersion() {New UpgradeTable("tbDBVersion", _
                New UpgradeEntryTable() {New UpgradeField("Property", SqlDbType.NVarChar, 50, -1, True, False, Nothing, False), _
                 New UpgradeField("Value", SqlDbType.NVarChar, 200, -1, False, False, Nothing, False)})}), _
            New UpgradeVersion("1.0.0.6", _
            New UpgradeEntryVersion() {New UpgradeTable("tbStocktake", _
                New UpgradeEntryTable() {New UpgradeField("SiteID", SqlDbType.NVarChar, 20, -1, False, False, Nothing, False), _
                 New UpgradeField("StockRoomID", SqlDbType.NVarChar, 20, -1, False, False, Nothing, False), _
                 New UpgradeField("ItemID", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("ItemDesc", SqlDbType.NVarChar, 250, -1, False, False, Nothing, False), _
                 New UpgradeField("BinID", SqlDbType.NVarChar, 20, -1, False, False, Nothing, False)}), _
            New UpgradeTable("tbLoadRic", _
                New UpgradeEntryTable() {New UpgradeField("SiteID", SqlDbType.NVarChar, 20, -1, False, False, Nothing, False), _
                 New UpgradeField("StockRoomID", SqlDbType.NVarChar, 20, -1, False, False, Nothing, False), _
                 New UpgradeField("ItemID", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("BinID", SqlDbType.NVarChar, 20, -1, False, False, Nothing, False)}), _
            New UpgradeTable("tbLoadReceipt", _
                New UpgradeEntryTable() {New UpgradeField("SiteID", SqlDbType.NVarChar, 20, -1, False, False, Nothing, False), _
                 New UpgradeField("OrderID", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("ShipToCode", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("ItemID", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False)}), _
            New UpgradeTable("tbAccount", _
                New UpgradeEntryTable() {New UpgradeField("Name", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("Description", SqlDbType.NVarChar, 250, -1, False, False, Nothing, False)}), _
            New UpgradeTable("tbCostCentre", _
                New UpgradeEntryTable() {New UpgradeField("LDREntityID", SqlDbType.NVarChar, 20, -1, False, False, Nothing, False), _
                 New UpgradeField("CostCentre", SqlDbType.NVarChar, 20, -1, False, False, Nothing, False), _
                 New UpgradeField("AccountDesc", SqlDbType.NVarChar, 250, -1, False, False, Nothing, False)}), _
            New UpgradeTable("tbFund", _
                New UpgradeEntryTable() {New UpgradeField("Name", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("Description", SqlDbType.NVarChar, 250, -1, False, False, Nothing, False)}), _
            New UpgradeTable("tbItem", _
                New UpgradeEntryTable() {New UpgradeField("SiteID", SqlDbType.NVarChar, 20, -1, False, False, Nothing, False), _
                 New UpgradeField("StockRoomID", SqlDbType.NVarChar, 20, -1, False, False, Nothing, False), _
                 New UpgradeField("ItemID", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("ItemDesc", SqlDbType.NVarChar, 250, -1, False, False, Nothing, False), _
                 New UpgradeField("BinID", SqlDbType.NVarChar, 20, -1, False, False, Nothing, False)}), _
            New UpgradeTable("tbProject", _
                New UpgradeEntryTable() {New UpgradeField("Name", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("Description", SqlDbType.NVarChar, 250, -1, False, False, Nothing, False)}), _
            New UpgradeTable("tbReasonCode", _
                New UpgradeEntryTable() {New UpgradeField("ReasonCode", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("ReasonDesc", SqlDbType.NVarChar, 250, -1, False, False, Nothing, False)}), _
            New UpgradeTable("tbReceiptShipTo", _
                New UpgradeEntryTable() {New UpgradeField("SiteID", SqlDbType.NVarChar, 20, -1, False, False, Nothing, False), _
                 New UpgradeField("ShipToCode", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("Name", SqlDbType.NVarChar, 250, -1, False, False, Nothing, False)}), _
            New UpgradeTable("tbRequestor", _
                New UpgradeEntryTable() {New UpgradeField("SiteID", SqlDbType.NVarChar, 20, -1, False, False, Nothing, False), _
                 New UpgradeField("RequestorID", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("Name", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False)}), _
            New UpgradeTable("tbUnitOfMeasure", _
                New UpgradeEntryTable() {New UpgradeField("UnitOfMeasure", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("UnitOfMeasureDesc", SqlDbType.NVarChar, 250, -1, False, False, Nothing, False)}), _
            New UpgradeTable("tbValidAccountLink", _
                New UpgradeEntryTable() {New UpgradeField("LDREntityID", SqlDbType.NVarChar, 20, -1, False, False, Nothing, False), _
                 New UpgradeField("CostCentre", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("Account", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("Fund", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("Project", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("AccountDesc1", SqlDbType.NVarChar, 250, -1, False, False, Nothing, False), _
                 New UpgradeField("AccountDesc2", SqlDbType.NVarChar, 250, -1, False, False, Nothing, False)}), _
            New UpgradeProc(AddressOf UpgradeValidAccountLink)}), _
            New UpgradeVersion("1.0.0.7", _
            New UpgradeEntryVersion() {New UpgradeTable("tbStocktake", _
                New UpgradeEntryTable() {New UpgradeField("StockYear", SqlDbType.NVarChar, 10, -1, False, False, Nothing, False), _
                 New UpgradeField("StockMonth", SqlDbType.NVarChar, 10, -1, False, False, Nothing, False), _
                 New UpgradeField("StockRow", SqlDbType.NVarChar, 10, -1, False, False, Nothing, False)})}), _
            New UpgradeVersion("1.0.0.8", _
            New UpgradeEntryVersion() {New UpgradeTable("tbRequestor", _
                New UpgradeEntryTable() {New UpgradeField("Name", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False)}), _
            New UpgradeTable("tbUnitOfMeasure", _
                New UpgradeEntryTable() {New UpgradeField("UnitOfMeasureDesc", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False)}), _
            New UpgradeTable("tbStocktake", _
                New UpgradeEntryTable() {New UpgradeField("UserID", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("DeviceID", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False)})}), _
            New UpgradeVersion("1.0.0.11", _
            New UpgradeEntryVersion() {New UpgradeTable("tbItem", _
                New UpgradeEntryTable() {New UpgradeField("UnitOfMeasure", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False)})}), _
            New UpgradeVersion("1.0.0.14", _
            New UpgradeEntryVersion() {New UpgradeTable("tbRFIDTag", _
                New UpgradeEntryTable() {New UpgradeField("TagID", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("ItemDescription", SqlDbType.NVarChar, 250, -1, False, False, Nothing, False), _
                 New UpgradeField("CreatedDate", SqlDbType.DateTime, -1, -1, False, False, "getdate()", False)})}), _
            New UpgradeVersion("1.0.0.20", _
            New UpgradeEntryVersion() {New UpgradeTable("tbAsset", _
                New UpgradeEntryTable() {New UpgradeField("AssetNo", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("AssetType", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                 New UpgradeField("AssetShortDescription", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                 New UpgradeField("AssetLongDescription", SqlDbType.NVarChar, 100, -1, False, True, Nothing, False), _
                 New UpgradeField("AssetStatusNo", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                 New UpgradeField("WorkAreaNo", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                 New UpgradeField("CriticalFactorNo", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                 New UpgradeField("CostCenterNo", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                 New UpgradeField("AssetCodeNo", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                 New UpgradeField("AssetLocationNo", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                 New UpgradeField("ParentAssetNo", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                 New UpgradeField("AssetGroupCode", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                 New UpgradeField("ManufacturerNo", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                 New UpgradeField("ModelNo", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                 New UpgradeField("SerialNo", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                 New UpgradeField("CommissionDate", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                 New UpgradeField("DecommissionDate", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                 New UpgradeField("WorkGroupNo", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False), _
                 New UpgradeField("RFIDNo", SqlDbType.NVarChar, 50, -1, False, True, Nothing, False)}), _
            New UpgradeTable("tbAssetStatus", _
                New UpgradeEntryTable() {New UpgradeField("AssetStatusNo", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("Description", SqlDbType.NVarChar, 100, -1, False, True, Nothing, False)}), _
            New UpgradeTable("tbAssetWorkArea", _
                New UpgradeEntryTable() {New UpgradeField("WorkAreaNo", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("Description", SqlDbType.NVarChar, 100, -1, False, True, Nothing, False)}), _
            New UpgradeTable("tbAssetCriticalFactor", _
                New UpgradeEntryTable() {New UpgradeField("CriticalFactorNo", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("Description", SqlDbType.NVarChar, 100, -1, False, True, Nothing, False)}), _
            New UpgradeTable("tbAssetCostCenter", _
                New UpgradeEntryTable() {New UpgradeField("CostCenterNo", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("Description", SqlDbType.NVarChar, 100, -1, False, True, Nothing, False)}), _
            New UpgradeTable("tbAssetCode", _
                New UpgradeEntryTable() {New UpgradeField("AssetCodeNo", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("Description", SqlDbType.NVarChar, 100, -1, False, True, Nothing, False)}), _
            New UpgradeTable("tbAssetLocation", _
                New UpgradeEntryTable() {New UpgradeField("AssetLocationNo", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False)}), _
            New UpgradeTable("tbAssetGroupCode", _
                New UpgradeEntryTable() {New UpgradeField("AssetGroupCode", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("Description", SqlDbType.NVarChar, 100, -1, False, True, Nothing, False)}), _
            New UpgradeTable("tbAssetManufacturer", _
                New UpgradeEntryTable() {New UpgradeField("ManufacturerNo", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("Description", SqlDbType.NVarChar, 100, -1, False, True, Nothing, False)}), _
            New UpgradeTable("tbAssetModel", _
                New UpgradeEntryTable() {New UpgradeField("ManufacturerNo", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("ModelNo", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False), _
                 New UpgradeField("Description", SqlDbType.NVarChar, 100, -1, False, True, Nothing, False)}), _
            New UpgradeTable("tbAssetWorkGroup", _
                New UpgradeEntryTable() {New UpgradeField("WorkGroupNo", SqlDbType.NVarChar, 50, -1, False, False, Nothing, False)}), _
            New UpgradeTable("tbConfig", _
                New UpgradeEntryTable() {New UpgradeField("AssetLastSynced", SqlDbType.DateTime, -1, -1, False, False, Nothing, False), _
                 New UpgradeField("AssetStatusLastSynced", SqlDbType.DateTime, -1, -1, False, False, Nothing, False), _
                 New UpgradeField("AssetWorkAreaLastSynced", SqlDbType.DateTime, -1, -1, False, False, Nothing, False), _
                 New UpgradeField("AssetCriticalFactorLastSynced", SqlDbType.DateTime, -1, -1, False, False, Nothing, False), _
                 New UpgradeField("AssetCostCenterLastSynced", SqlDbType.DateTime, -1, -1, False, False, Nothing, False), _
                 New UpgradeField("AssetCodeLastSynced", SqlDbType.DateTime, -1, -1, False, False, Nothing, False), _
                 New UpgradeField("AssetLocationLastSynced", SqlDbType.DateTime, -1, -1, False, False, Nothing, False), _
                 New UpgradeField("AssetGroupCodeLastSynced", SqlDbType.DateTime, -1, -1, False, False, Nothing, False), _
                 New UpgradeField("AssetManufacturerLastSynced", SqlDbType.DateTime, -1, -1, False, False, Nothing, False), _
                 New UpgradeField("AssetModelLastSynced", SqlDbType.DateTime, -1, -1, False, False, Nothing, False), _
                 New UpgradeField("AssetWorkGroupLastSynced", SqlDbType.DateTime, -1, -1, False, False, Nothing, False)})})})
    End Sub

    Private Sub UpgradeValidAccountLink(ByVal scConnection As SqlCeConnection)
        ' Delete existing values from the valid account link table
        DeleteTables("tbValidAccountLink", scConnection)
    End Sub

    ''' <summary>
    ''' Builds the DELETE by concatenating the table name, because a table name cannot be sent as a
    ''' command parameter. strTableName therefore has to be a valid table identifier as written, for
    ''' example "tbValidAccountLink" becomes "DELETE FROM tbValidAccountLink". With no WHERE clause
    ''' every row goes, while the table and its columns stay. The caller owns scConnection and must
    ''' already have it open, since SqlCeCommand.ExecuteNonQuery throws InvalidOperationException on
    ''' a closed connection. Nothing here opens, closes or disposes the connection, so the caller
    ''' can keep using it afterwards.
    ''' </summary>
    Private Sub DeleteTables(ByVal strTableName As String, ByVal scConnection As SqlCeConnection)
        ' Delete the records
        Dim strDeleteRows As String = _
            "DELETE FROM " & strTableName
        ' Using disposes the command even when the delete throws, and the exception still
        ' propagates because there is no Try block. Only the command is released; the connection
        ' passed in is left as it was for the caller's next steps.
        Using sccCommand As New SqlCeCommand(strDeleteRows, scConnection)
            ' The row count that ExecuteNonQuery returns is discarded. A table holding 120 rows
            ' returns 120 and an empty one returns 0, and both cases finish the same way, so the
            ' caller cannot tell how many rows were removed.
            sccCommand.ExecuteNonQuery()
        End Using
    End Sub

End Module
