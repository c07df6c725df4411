' Reads item stock rows into a new DataTable named "Item", either from a SQL Server Compact
' database (GetItemCE) or from the server (GetItemSQL), with the same seven column names so
' callers can bind either result. Each call opens its own connection and builds its SELECT with an
' optional description filter. Nested Using blocks dispose the adapter, command and connection
' when the table is returned.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Public Class clsDBItem
    Public Shared Function GetItemCE(ByVal strItemID As String, ByVal strItemDesc As String) As DataTable
        Try
            Dim strSelect As String = "SELECT [ItemID], ItemDesc, BinID, OnHandQty, [SiteID], [StockRoomID], [UnitOfMeasure] FROM [tbItem] WHERE ItemID LIKE @ItemID"
            ' The description filter is added only for a non-empty strItemDesc; a Nothing value
            ' fails at Length, and the Catch wraps that failure.
            If strItemDesc.Length > 0 Then
                strSelect += " AND ItemDesc LIKE @ItemDesc"
            End If

            Using sCnn As New SqlCeConnection(g_strConnectionString)
                sCnn.Open()

                Using sCmd As New SqlCeCommand(strSelect, sCnn)
                    ' The ID matches anywhere in ItemID: "12" becomes "%12%" and matches "A123";
                    ' an empty ID gives "%%", which matches every non-null ItemID.
                    sCmd.Parameters.Add(New SqlCeParameter("@ItemID", "%" + strItemID + "%"))
                    If strItemDesc.Length > 0 Then
                        ' Description is a prefix match: "BOLT" becomes "BOLT%", matching "BOLT
                        ' 1/2" but not "HEX BOLT".
                        sCmd.Parameters.Add(New SqlCeParameter("@ItemDesc", strItemDesc + "%"))
                    End If
                    Using sAdt As New SqlCeDataAdapter(sCmd)
                        Dim tbItem As New DataTable("Item")
                        sAdt.Fill(tbItem)
                        Return tbItem
                    End Using
                End Using

                sCnn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBItem.GetItemCE: Error retrieving data from table ""Item"": " + ex.Message, ex)
        End Try
    End Function
    Public Shared Function GetItemSQL(ByVal strItemID As String, ByVal strItemDesc As String) As DataTable
        Try
            ' Aliases give the server columns the tbItem names read by GetItemCE; OnHandQty is
            ' converted to seven-character text and trimmed, so here it arrives as a string.
            Dim strSelect As String = "SELECT ib.item_id as [ItemID], ip.item_descp as [ItemDesc], ib.bin_id as [BinID], LTRIM(RTRIM(CONVERT(CHAR(7),ib.on_hand_qty))) as [OnHandQty], LTRIM(RTRIM(ib.site_id)) as [SiteID], LTRIM(RTRIM(ib.stockroom_id)) as [StockRoomID], LTRIM(RTRIM(i.unit_of_measure)) AS [UnitOfMeasure]"
            strSelect += " FROM DBSiplm..inventory_bin ib, DBSpplm..item_stockroom ist, DBSpplm..item_plan ip, DBSpmam..item i"
            strSelect += " WHERE ib.site_id=ist.site_id AND ib.stockroom_id=ist.stockroom_id AND ib.item_id=ist.item_id and ib.item_id = i.item_id"
            strSelect += " AND ib.site_id=ip.site_id  AND ib.item_id=ip.item_id"
            ' Rows are limited to active stockroom entries at the fixed site 'DFES' and stockroom
            ' 'FM'.
            strSelect += " AND ist.active_ind='Y' AND ib.site_id='DFES'  AND ib.stockroom_id = 'FM'"
            ' Unlike GetItemCE, the item ID must match exactly, with no wildcards added.
            strSelect += " AND ib.item_id= @ItemID "
            If strItemDesc.Length > 0 Then
                strSelect += " AND ip.item_descp LIKE @ItemDesc"
            End If

            Using sCnn As New SqlConnection(g_strSQLConnectionString)
                sCnn.Open()

                Using sCmd As New SqlCommand(strSelect, sCnn)
                    sCmd.Parameters.Add(New SqlParameter("@ItemID", strItemID))

                    If strItemDesc.Length > 0 Then
                        sCmd.Parameters.Add(New SqlParameter("@ItemDesc", strItemDesc + "%"))
                    End If
                    Using sAdt As New SqlDataAdapter(sCmd)
                        Dim tbItem As New DataTable("Item")
                        sAdt.Fill(tbItem)
                        Return tbItem
                    End Using
                End Using

                sCnn.Close()
            End Using
        Catch ex As SqlException
            Throw New ApplicationException("clsDBItem.GetItemSQL: Error retrieving data from table ""Item"": " + ex.Message, ex)
        End Try
    End Function

End Class
