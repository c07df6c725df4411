' Maintains stocktake count records in the local SQL Server Compact table tbStocktake, keyed by
' the GUID column RecordNo. InsertStock writes a row whose RecordNo the caller supplies.
' GetStocktake lists rows together with that key, which callers pass to UpdateStock or DeleteStock
' to change or remove one record. GetStocktakeForExporting returns a wider column set, and Delete
' empties the table. Every method opens and disposes its own connection and rethrows errors with
' its method name prefixed.
Imports System.Data.SqlServerCe

Public Class clsDBStocktake

    ''' <summary>
    ''' Get all the unconfirm stock item
    ''' </summary>
    Public Shared Function GetStocktake() As DataTable
        Dim dt As DataTable
        Try
            ' Returns every row with no filter, newest CreatedDate first. RecordNo is included so
            ' that a chosen row can later be passed to UpdateStock or DeleteStock.
            Dim strSQL As String = "SELECT RecordNo, CountQty, ItemID, ItemDesc, BinID, StockRoomID, StockRow, StockYear, StockMonth" & _
                          " FROM tbStocktake " & _
                          " ORDER BY CreatedDate DESC"

            Using sqlconn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                sqlconn.Open()

                Using sqlcmd As SqlCeCommand = New SqlCeCommand(strSQL, sqlconn)
                    Using sqlda As SqlCeDataAdapter = New SqlCeDataAdapter(sqlcmd)
                        dt = New DataTable("Stocktake")
                        sqlda.Fill(dt)
                    End Using
                End Using
                sqlconn.Close()
            End Using

        Catch ex As Exception
            Throw New ApplicationException("clsDBStocktake.GetStocktake: Error retrieving data from table ""Stocktake"": " & ex.Message, ex)
        End Try
        Return dt
    End Function

    Public Shared Function GetStocktakeForExporting() As DataTable
        Dim dt As DataTable
        Try
            ' Adds SiteID, CreatedDate, UserID and DeviceID to the listing but leaves out
            ' RecordNo. There is no ORDER BY, so rows come back in whatever order the engine
            ' returns them.
            Dim strSQL As String = "SELECT SiteID,  StockRoomID, ItemID, ItemDesc, BinID, CountQty, CreatedDate, StockRow, StockYear, StockMonth, UserID, DeviceID " & _
                       "FROM tbStocktake "

            Using sqlconn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                sqlconn.Open()

                Using sqlcmd As SqlCeCommand = New SqlCeCommand(strSQL, sqlconn)
                    Using sqlda As SqlCeDataAdapter = New SqlCeDataAdapter(sqlcmd)
                        dt = New DataTable("Stocktake")
                        sqlda.Fill(dt)
                    End Using
                End Using
                sqlconn.Close()
            End Using

        Catch ex As Exception
            Throw New ApplicationException("clsDBStocktake.GetStocktakeForExporting: Error retrieving data from table ""Stocktake"": " & ex.Message, ex)
        End Try
        Return dt
    End Function


    ''' <summary>
    ''' All thirteen columns are written straight from the arguments, and nothing is defaulted here,
    ''' so CreatedDate and RecordNo both come from the caller. The method does not check whether
    ''' RecordNo already exists. The count, year, month and row values arrive as strings and are
    ''' bound as given.
    ''' </summary>
    Public Shared Sub InsertStock(ByVal guidRecordNo As Guid, ByVal strSiteID As String, ByVal strStockRoomID As String, ByVal strItemID As String, ByVal strItemDesc As String, _
                ByVal strBinID As String, ByVal strCountQty As String, ByVal dtCreatedDate As Date, ByVal strStockYear As String, ByVal strStockMonth As String, _
                ByVal strStockRow As String, ByVal strUserID As String, ByVal strDeviceID As String)

        Try
            Dim strSQL As String = "INSERT INTO [tbStocktake] " & _
                                                                "([RecordNo] " & _
                                                                ",[SiteID] " & _
                                                                ",[StockRoomID] " & _
                                                                ",[ItemID] " & _
                                                                ",[ItemDesc] " & _
                                                                ",[BinID] " & _
                                                                ",[CountQty] " & _
                                                                ",[CreatedDate] " & _
                                                                ",[StockYear] " & _
                                                                ",[StockMonth] " & _
                                                                ",[StockRow] " & _
                                                                ",[UserID] " & _
                                                                ",[DeviceID]) " & _
                                                         "VALUES " & _
                                                                "( " & _
                                                                " @RecordNo " & _
                                                                ",@SiteID " & _
                                                                ",@StockRoomID " & _
                                                                ",@ItemID " & _
                                                                ",@ItemDesc " & _
                                                                ",@BinID " & _
                                                                ",@CountQty " & _
                                                                ",@CreatedDate " & _
                                                                ",@StockYear " & _
                                                                ",@StockMonth " & _
                                                                ",@StockRow " & _
                                                                ",@UserID " & _
                                                                ",@DeviceID); "

            Using sqlconn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                sqlconn.Open()

                Using sqlcmd As SqlCeCommand = New SqlCeCommand(strSQL, sqlconn)
                    With sqlcmd
                        .Parameters.Add(New SqlCeParameter("@RecordNo", guidRecordNo))
                        .Parameters.Add(New SqlCeParameter("@SiteID", strSiteID))
                        .Parameters.Add(New SqlCeParameter("@StockRoomID", strStockRoomID))
                        .Parameters.Add(New SqlCeParameter("@ItemID", strItemID))
                        .Parameters.Add(New SqlCeParameter("@ItemDesc", strItemDesc))
                        .Parameters.Add(New SqlCeParameter("@BinID", strBinID))
                        .Parameters.Add(New SqlCeParameter("@CountQty", strCountQty))
                        .Parameters.Add(New SqlCeParameter("@CreatedDate", dtCreatedDate))
                        .Parameters.Add(New SqlCeParameter("@StockYear", strStockYear))
                        .Parameters.Add(New SqlCeParameter("@StockMonth", strStockMonth))
                        .Parameters.Add(New SqlCeParameter("@StockRow", strStockRow))
                        .Parameters.Add(New SqlCeParameter("@UserID", strUserID))
                        .Parameters.Add(New SqlCeParameter("@DeviceID", strDeviceID))
                    End With

                    sqlcmd.ExecuteNonQuery()
                End Using
                sqlconn.Close()
            End Using

        Catch ex As Exception
            ' Only the message text is carried on; no InnerException is attached.
            Throw New Exception("clsDBStocktake - InsertStock: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Update values of a single record in table ""Stocktake"".
    ''' </summary>
    ''' <param name="guidID">The value of member ""RecordNo"" of the record.</param>
    ''' <param name="aspParams">An array of parameters. Parameter names must be spelt 
    ''' exactly like the corresponding member name of the record.</param>
    ''' <remarks>
    ''' Usage examples:
    ''' clsDBStocktake.UpdateStock(guidID, New SqlCeParameter("@SiteID", strSiteID))
    ''' clsDBStocktake.UpdateStock(guidID, New SqlCeParameter("@SiteID", strSiteID), _
    '''                                 New SqlCeParameter("@ItemID", strItemID), _ 
    '''                                 New SqlCeParameter("@ItemDesc", strItemDesc))
    ''' </remarks>
    Friend Shared Sub UpdateStock(ByVal guidID As Guid, _
                                ByVal ParamArray aspParams() As SqlCeParameter)

        Try
            ' Uses a read-modify-write pattern. The target row is loaded with SELECT * so that
            ' SqlCeCommandBuilder can derive the adapter's UPDATE from this query. The builder
            ' needs the selected columns to include the table's primary key or a unique column to
            ' do so.
            Dim strSQL As String = "SELECT * FROM tbStocktake WHERE RecordNo=@RecordNo"
            Using sqlconn As New SqlCeConnection(g_strConnectionString)
                sqlconn.Open()

                Using sqlcmd As New SqlCeCommand(strSQL, sqlconn)
                    sqlcmd.Parameters.AddWithValue("@RecordNo", guidID)

                    Using sqlda As New SqlCeDataAdapter(sqlcmd)
                        ' sqlda.Update must run inside this Using block, because the builder
                        ' supplies the generated UPDATE command only while it is alive.
                        Using cb As New SqlCeCommandBuilder(sqlda)
                            Dim dt As New DataTable("Stocktake")
                            sqlda.Fill(dt)
                            ' Only row 0 is changed, so RecordNo is relied on to pick out a single
                            ' row. If no parameters are passed, the row stays unchanged and Update
                            ' writes nothing.
                            If dt.Rows.Count > 0 Then
                                Dim asp As SqlCeParameter
                                ' Each parameter serves only as a name/value pair and is never
                                ' bound to a command. Trim("@"c) strips "@" from both ends, so
                                ' "@ItemDesc" writes column ItemDesc. A name matching no column
                                ' makes the row indexer throw, which abandons the update before
                                ' sqlda.Update runs. A Value of Nothing is stored as DBNull.
                                For Each asp In aspParams
                                    If asp.Value Is Nothing Then
                                        dt.Rows(0).Item(asp.ParameterName.Trim("@"c)) = DBNull.Value
                                    Else
                                        dt.Rows(0).Item(asp.ParameterName.Trim("@"c)) = asp.Value
                                    End If
                                Next
                                sqlda.Update(dt)
                            Else
                                ' This is thrown inside the Try, so callers receive it wrapped,
                                ' e.g. "clsDBStocktake.UpdateStock: Error updating record in table
                                ' "Stocktake": Record not found in table "Stocktake".".
                                Throw New ApplicationException("Record not found in table ""Stocktake"".")
                            End If
                        End Using
                    End Using
                End Using
                sqlconn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBStocktake.UpdateStock: Error updating record in table ""Stocktake"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the row with this RecordNo. An unknown GUID affects no rows and raises nothing.
    ''' </summary>
    Friend Shared Sub DeleteStock(ByVal guidID As Guid)
        Try
            Dim strSQL As String = "DELETE tbStocktake WHERE RecordNo=@RecordNo"
            Using sqlconn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                sqlconn.Open()
                Using sqlcmd As SqlCeCommand = New SqlCeCommand(strSQL, sqlconn)
                    sqlcmd.Parameters.Add(New SqlCeParameter("@RecordNo", guidID))
                    sqlcmd.ExecuteNonQuery()
                End Using
                sqlconn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBStocktake.DeleteStock: " & ex.Message, ex)
        End Try
    End Sub

    Friend Shared Sub Delete()
        Try
            ' With no WHERE clause, every row in tbStocktake is removed.
            Dim strSQL As String = "DELETE tbStocktake"
            Using sqlconn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                sqlconn.Open()
                Using sqlcmd As SqlCeCommand = New SqlCeCommand(strSQL, sqlconn)
                    sqlcmd.ExecuteNonQuery()
                End Using
                sqlconn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBStocktake.Delete: " & ex.Message, ex)
        End Try
    End Sub

End Class
