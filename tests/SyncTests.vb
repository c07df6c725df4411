<Collection("UI")>
Public Class SyncTests

    <Fact>
    Public Sub SyncLoadsMasterListsSkipsUnchangedFilesAndKeepsAccountLinks()
        TestEnvironment.NewDatabase()
        Directory.CreateDirectory(g_strDeviceMasterListDir)
        Dim strItems As String = Path.Combine(g_strDeviceMasterListDir, "tbItem.csv")
        Dim strLinks As String = Path.Combine(g_strDeviceMasterListDir, "tbValidAccountLink.csv")
        File.WriteAllText(strItems, """DFES"",""FM"",""ITEM1"",""Hose, 30m"",""B1"",""10"",""EA""" & vbCrLf &
                                    """DFES"",""FM"",""ITEM2"",""Ladder"",""B2"",""1"",""EA""" & vbCrLf)
        File.WriteAllText(strLinks, """DFES"",""CC1"",""260"",""F1"",""P1"",""Stores"",""""" & vbCrLf)
        ' A file named after no local table is passed over.
        File.WriteAllText(Path.Combine(g_strDeviceMasterListDir, "tbUnknown.csv"), """X""" & vbCrLf)
        ' tbConfig starts with the database's creation time: the files are from an hour before.
        File.SetLastWriteTime(strItems, Date.Now.AddHours(-1))
        File.SetLastWriteTime(strLinks, Date.Now.AddHours(-1))

        Directory.CreateDirectory(g_strDeviceIndicateSyncDir)
        g_tmrSyncDetect_Tick(Nothing, EventArgs.Empty)

        Assert.False(Directory.Exists(g_strDeviceIndicateSyncDir))
        Dim dtItems As DataTable = TestEnvironment.Query("SELECT ItemID, ItemDesc, UnitOfMeasure FROM tbItem ORDER BY ItemID")
        Assert.Equal(2, dtItems.Rows.Count)
        Assert.Equal("Hose, 30m", dtItems.Rows(0)("ItemDesc"))
        Assert.Equal("EA", dtItems.Rows(1)("UnitOfMeasure"))
        Assert.Equal(1L, TestEnvironment.Query("SELECT COUNT(*) FROM tbValidAccountLink").Rows(0)(0))

        ' The items file is unchanged and skipped; the links file is newer and loaded again on
        ' top of the rows already there.
        TestEnvironment.Query("DELETE FROM tbItem WHERE ItemID = 'ITEM2'")
        File.SetLastWriteTime(strLinks, Date.Now.AddMinutes(1))
        Directory.CreateDirectory(g_strDeviceIndicateSyncDir)
        g_tmrSyncDetect_Tick(Nothing, EventArgs.Empty)

        Assert.Equal(1L, TestEnvironment.Query("SELECT COUNT(*) FROM tbItem").Rows(0)(0))
        Assert.Equal(2L, TestEnvironment.Query("SELECT COUNT(*) FROM tbValidAccountLink").Rows(0)(0))
        Assert.Empty(UiHelper.Messages)

        ' A line with more fields than the table has columns fails the file, and the rows that
        ' were there stay.
        File.AppendAllText(strItems, """DFES"",""FM"",""ITEM3"",""Axe"",""B3"",""1"",""EA"",""extra""" & vbCrLf)
        File.SetLastWriteTime(strItems, Date.Now.AddMinutes(2))
        Directory.CreateDirectory(g_strDeviceIndicateSyncDir)
        g_tmrSyncDetect_Tick(Nothing, EventArgs.Empty)

        Assert.Single(UiHelper.Messages)
        Assert.Equal(1L, TestEnvironment.Query("SELECT COUNT(*) FROM tbItem").Rows(0)(0))
    End Sub

End Class
