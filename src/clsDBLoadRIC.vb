Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

''' <summary>
''' Stock issue transactions kept in tbLoadRic on the device until they are synced. RecordNo is the
''' key for update, get and delete.
''' </summary>
Public Class clsDBLoadRIC
    ''' <summary>
    ''' Inserts one issue row with every value bound as a parameter. The quantity is passed as a
    ''' string and stored as given. On failure a plain Exception carrying only the prefixed message
    ''' is thrown, with no inner exception attached.
    ''' </summary>
    Public Shared Sub InsertLoadRic(ByVal guidRecordNo As Guid, ByVal strSiteID As String, ByVal strStockRoomID As String, ByVal strItemID As String _
                , ByVal strBinID As String, ByVal strIssuesQty As String, ByVal strRequesterID As String, ByVal strRequesterName As String _
                , ByVal strShiftID As String, ByVal strReferenceNBR As String, ByVal strProjectEntityID As String, ByVal strProjectID As String _
                , ByVal strComponentID As String, ByVal strCostElementID As String, ByVal strLDREntityID As String, ByVal strDBSDivison As String _
                , ByVal strDBSAccount As String, ByVal strDBSDepartment As String, ByVal strDBSProduct As String, ByVal strDBSProject As String _
                , ByVal strRowID As String, ByVal blnIsSynced As Boolean, ByVal dtCreatedDate As DateTime)

        ' Any failure, from opening the connection to running the insert, ends in the Catch below.
        Try
            ' The column list and the VALUES list must keep the same order and count. A new column
            ' needs an entry in both and a matching parameter below.
            Dim sSQL As String = "INSERT INTO [tbLoadRic]" _
                            & " ([RecordNo]" _
                            & " ,[SiteID]" _
                            & " ,[StockRoomID]" _
                            & " ,[ItemID]" _
                            & " ,[BinID]" _
                            & " ,[IssuesQty]" _
                            & " ,[RequesterID]" _
                            & " ,[RequesterName]" _
                            & " ,[ShiftID]" _
                            & " ,[ReferenceNBR]" _
                            & " ,[ProjectEntityID]" _
                            & " ,[ProjectID]" _
                            & " ,[ComponentID]" _
                            & " ,[CostElementID]" _
                            & " ,[LDREntityID]" _
                            & " ,[DBSDivison]" _
                            & " ,[DBSAccount]" _
                            & " ,[DBSDepartment]" _
                            & " ,[DBSProduct]" _
                            & " ,[DBSProject]" _
                            & " ,[RowID]" _
                            & " ,[IsSynced]" _
                            & " ,[CreatedDate])" _
                            & " VALUES (" _
                            & "  @RecordNo" _
                            & " ,@SiteID" _
                            & " ,@StockRoomID" _
                            & " ,@ItemID" _
                            & " ,@BinID" _
                            & " ,@IssuesQty" _
                            & " ,@RequesterID" _
                            & " ,@RequesterName" _
                            & " ,@ShiftID" _
                            & " ,@ReferenceNBR" _
                            & " ,@ProjectEntityID" _
                            & " ,@ProjectID" _
                            & " ,@ComponentID" _
                            & " ,@CostElementID" _
                            & " ,@LDREntityID" _
                            & " ,@DBSDivison" _
                            & " ,@DBSAccount" _
                            & " ,@DBSDepartment" _
                            & " ,@DBSProduct" _
                            & " ,@DBSProject" _
                            & " ,@RowID" _
                            & " ,@IsSynced" _
                            & " ,@CreatedDate); "

            ' A fresh connection is opened for each call, and the Using block disposes it even
            ' when the insert throws.
            Using sCnn As New SqlCeConnection(g_strConnectionString)
                sCnn.Open()

                Using sCmd As New SqlCeCommand(sSQL, sCnn)
                    With sCmd
                        ' The caller supplies RecordNo, and this method does not generate one.
                        ' UpdateLoadRIC, GetLoadRIC and DeleteTran later find the row by this same
                        ' Guid.
                        .Parameters.Add(New SqlCeParameter("@RecordNo", guidRecordNo))
                        .Parameters.Add(New SqlCeParameter("@SiteID", strSiteID))
                        .Parameters.Add(New SqlCeParameter("@StockRoomID", strStockRoomID))
                        .Parameters.Add(New SqlCeParameter("@ItemID", strItemID))
                        .Parameters.Add(New SqlCeParameter("@BinID", strBinID))
                        ' No numeric check is made here, so any text the caller passes reaches the
                        ' IssuesQty column unchanged.
                        .Parameters.Add(New SqlCeParameter("@IssuesQty", strIssuesQty))
                        .Parameters.Add(New SqlCeParameter("@RequesterID", strRequesterID))
                        .Parameters.Add(New SqlCeParameter("@RequesterName", strRequesterName))
                        .Parameters.Add(New SqlCeParameter("@ShiftID", strShiftID))
                        .Parameters.Add(New SqlCeParameter("@ReferenceNBR", strReferenceNBR))
                        .Parameters.Add(New SqlCeParameter("@ProjectEntityID", strProjectEntityID))
                        .Parameters.Add(New SqlCeParameter("@ProjectID", strProjectID))
                        .Parameters.Add(New SqlCeParameter("@ComponentID", strComponentID))
                        .Parameters.Add(New SqlCeParameter("@CostElementID", strCostElementID))
                        .Parameters.Add(New SqlCeParameter("@LDREntityID", strLDREntityID))
                        .Parameters.Add(New SqlCeParameter("@DBSDivison", strDBSDivison))
                        .Parameters.Add(New SqlCeParameter("@DBSAccount", strDBSAccount))
                        .Parameters.Add(New SqlCeParameter("@DBSDepartment", strDBSDepartment))
                        .Parameters.Add(New SqlCeParameter("@DBSProduct", strDBSProduct))
                        .Parameters.Add(New SqlCeParameter("@DBSProject", strDBSProject))
                        .Parameters.Add(New SqlCeParameter("@RowID", strRowID))
                        ' Rows inserted with True here are the ones LoadInvalidTransaction
                        ' returns, because it filters on IsSynced=1.
                        .Parameters.Add(New SqlCeParameter("@IsSynced", blnIsSynced))
                        .Parameters.Add(New SqlCeParameter("@CreatedDate", dtCreatedDate))
                    End With

                    ' The affected-row count is ignored, so success means only that no exception
                    ' was raised.
                    sCmd.ExecuteNonQuery()
                End Using

                sCnn.Close()
            End Using
        Catch ex As Exception
            ' Callers get a plain Exception with the original message text, but the original
            ' exception type and stack trace are not kept.
            Throw New Exception("clsDBLoadRIC - InsertLoadRic: " + ex.Message)
        End Try
    End Sub
    Friend Shared Sub UpdateLoadRIC(ByVal guidID As Guid, ByVal ParamArray aspParams() As SqlCeParameter)
        Try
            Dim sSelect As String = "SELECT * FROM tbLoadRic WHERE RecordNo=@RecordNo"

            Using sCnn As New SqlCeConnection(g_strConnectionString)
                sCnn.Open()

                Using sCmd As New SqlCeCommand(sSelect, sCnn)
                    With sCmd
                        ' AddWithValue takes the parameter type from the Guid value, so the filter
                        ' compares RecordNo as a uniqueidentifier.
                        .Parameters.AddWithValue("@RecordNo", guidID)
                    End With

                    Using sAdt As New SqlCeDataAdapter(sCmd)
                        ' The builder generates the UPDATE that sAdt.Update runs, based on the
                        ' SELECT. It must stay alive until Update finishes and relies on SELECT *
                        ' returning a key column.
                        Using sbd As New SqlCeCommandBuilder(sAdt)
                            Dim tbContact As New DataTable("tbLoadRic")
                            ' Fill loads every row with this RecordNo, but only Rows(0) is changed
                            ' below.
                            sAdt.Fill(tbContact)
                            ' With no matching row, the ApplicationException thrown in the Else
                            ' branch is caught by the outer Catch and wrapped again. The caller
                            ' therefore sees both messages, one nested inside the other.
                            If tbContact.Rows.Count > 0 Then
                                Dim param As SqlCeParameter
                                ' If no parameters are passed, no column changes. The row then
                                ' stays Unchanged, and Update sends no command.
                                For Each param In aspParams
                                    ' A Nothing value is written as DBNull, which clears the
                                    ' column.
                                    If param.Value Is Nothing Then
                                        ' Trim("@"c) removes @ from both ends of the name, so
                                        ' "@ShiftID" addresses column ShiftID. A name that matches
                                        ' no column raises an ArgumentException, which is wrapped
                                        ' below.
                                        tbContact.Rows(0).Item(param.ParameterName.Trim("@"c)) = DBNull.Value
                                    Else
                                        ' The value is stored as given. The DataColumn converts it
                                        ' to the column type or throws if it cannot.
                                        tbContact.Rows(0).Item(param.ParameterName.Trim("@"c)) = param.Value
                                    End If
                                Next
                                ' The adapter runs the builder's UPDATE only for rows whose state
                                ' is Modified, which here can only be the first row.
                                sAdt.Update(tbContact)
                            Else
                                Throw New ApplicationException("Record not found in table ""tbLoadRic""." _
                                )
                            End If
                        End Using
                    End Using
                End Using
                sCnn.Close()
            End Using
        Catch ex As Exception
            ' Unlike InsertLoadRic, this keeps the original exception as InnerException.
            Throw New ApplicationException("clsDBLoadRIC.UpdateLoadRIC: Error updating record in table ""tbLoadRic"": " + ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the rows with this RecordNo, or an empty table if there are none.
    ''' </summary>
    Public Shared Function GetLoadRIC(ByVal guidID As Guid) As DataTable
        Try
            ' The DESC ordering only sorts rows that share this one RecordNo, so in the usual
            ' single-row case it has no effect.
            Dim strSelect As String = "SELECT * FROM [tbLoadRic] WHERE RecordNo=@RecordNo ORDER BY CreatedDate DESC"

            Using sCnn As New SqlCeConnection(g_strConnectionString)
                sCnn.Open()

                Using sCmd As New SqlCeCommand(strSelect, sCnn)
                    sCmd.Parameters.AddWithValue("@RecordNo", guidID)
                    Using sAdt As New SqlCeDataAdapter(sCmd)
                        Dim tbLoadRIC As New DataTable("tbLoadRic")
                        ' The connection is already open, so Fill uses it and leaves it open.
                        sAdt.Fill(tbLoadRIC)

                        ' Returning inside the Using blocks disposes the adapter, command and
                        ' connection. The DataTable is disconnected from them and stays usable by
                        ' the caller.
                        Return tbLoadRIC
                    End Using
                End Using

                sCnn.Close()
            End Using
        Catch ex As Exception
            ' The caller gets an ApplicationException with the original exception as
            ' InnerException.
            Throw New ApplicationException("clsDBLoadRIC.LoadInvalidTransaction: Error retrieving data from table ""tbLoadRic"": " + ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns every row already marked IsSynced = 1, newest first. Rows not yet synced are left
    ''' out, and the result is an empty table when none match.
    ''' </summary>
    Public Shared Function LoadInvalidTransaction() As DataTable
        Try
            ' The query takes no parameters, so the same filter is used on every call.
            Dim sSelect As String = "SELECT * FROM [tbLoadRic] WHERE IsSynced=1 ORDER BY CreatedDate DESC"

            Using sCnn As New SqlCeConnection(g_strConnectionString)
                sCnn.Open()

                Using sCmd As New SqlCeCommand(sSelect, sCnn)
                    Using sAdt As New SqlCeDataAdapter(sCmd)
                        Dim tbLoadRIC As New DataTable("tbLoadRic")
                        ' The columns come from SELECT *, so the table's shape follows the
                        ' tbLoadRic schema rather than a fixed list.
                        sAdt.Fill(tbLoadRIC)

                        ' As in GetLoadRIC, the connection is disposed on return, and the filled
                        ' table is handed back disconnected.
                        Return tbLoadRIC
                    End Using
                End Using

                sCnn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBLoadRIC.LoadInvalidTransaction: Error retrieving data from table ""tbLoadRic"": " + ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Deletes every row with this RecordNo. A RecordNo with no rows is not an error. On failure
    ''' only the prefixed message is kept.
    ''' </summary>
    Public Shared Sub DeleteTran(ByVal guidID As Guid)
        Try
            ' RecordNo is bound as a parameter, not concatenated into the SQL text.
            Dim sSQL As String = "Delete FROM [tbLoadRic] WHERE [RecordNo] = @RecordNo"
            Using sCnn As New SqlCeConnection(g_strConnectionString)
                Using sComm As New SqlCeCommand(sSQL, sCnn)
                    ' The connection is opened after the command is created but before it runs,
                    ' and ExecuteNonQuery needs it open.
                    sCnn.Open()

                    With sComm
                        .Parameters.AddWithValue("@RecordNo", guidID)

                    End With

                    ' The returned count of deleted rows is discarded.
                    sComm.ExecuteNonQuery()
                End Using

                sCnn.Close()
            End Using

        Catch ex As Exception
            ' This throws a plain Exception rather than an ApplicationException. A caller that
            ' catches only ApplicationException from GetLoadRIC or UpdateLoadRIC will not catch
            ' failures from this method.
            Throw New Exception("clsDBPipeTransaction - DeleteRecord: " + ex.Message)
        End Try
    End Sub
End Class
