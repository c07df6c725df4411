' Stores and looks up RFID tag descriptions in the local SQL Server Compact table tbRFIDTag. Each
' method opens its own connection from g_strConnectionString and disposes it before returning.
' SaveRFIDTag is the write entry point: it asks CheckRFIDTag whether the tag row exists, then
' delegates to InsertRFIDTag or UpdateRFIDTag. Reads return either one description or the whole
' table as a DataTable for export. Failures are rethrown with a method name prefixed to the
' message.
Imports System.data.SqlServerCe
Imports Symbol.RFID3.Device

Public Class clsDBRFIDTag

    ''' <summary>
    ''' Returns True when at least one row has exactly this TagID. COUNT always yields one row, so
    ''' ExecuteScalar returns a number here and the implicit conversion to Integer holds.
    ''' </summary>
    Public Shared Function CheckRFIDTag(ByVal strTagID As String) As Boolean
        Try
            Dim SQLstm As String = "SELECT Count(TagID) FROM tbRFIDTag WHERE TagID=@TagID"

            Using sqlconn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                sqlconn.Open()

                Using sqlcmd As SqlCeCommand = New SqlCeCommand(SQLstm, sqlconn)
                    sqlcmd.Parameters.Add(New SqlCeParameter("@TagID", strTagID))
                    Dim intCount As Integer = sqlcmd.ExecuteScalar

                    If intCount > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                End Using
            End Using

        Catch ex As Exception
            Throw New ApplicationException("clsDBRFIDTag.CheckDBRFIDTag: Error: " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' ExecuteScalar gives the first column of the first row, or Nothing when no row matches. An
    ''' unknown tag therefore returns Nothing rather than raising, and callers must allow for that.
    ''' </summary>
    Public Shared Function GetRFIDTagDesc(ByVal strTagID As String) As String
        Try
            Dim SQLstm As String = "SELECT ItemDescription FROM tbRFIDTag WHERE TagID=@TagID"

            Using sqlconn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                sqlconn.Open()

                Using sqlcmd As SqlCeCommand = New SqlCeCommand(SQLstm, sqlconn)
                    sqlcmd.Parameters.Add(New SqlCeParameter("@TagID", strTagID))
                    Dim strTagDesc As String = sqlcmd.ExecuteScalar
                    Return strTagDesc
                End Using
            End Using

        Catch ex As Exception
            Throw New ApplicationException("clsDBRFIDTag.GetRFIDTagDesc: Error: " & ex.Message, ex)
        End Try
    End Function


    Public Shared Function GetRFIDForExporting() As DataTable
        Dim dt As DataTable
        Try
            ' Every tag row goes, unordered, into a table named "RFIDTag". If anything fails, the
            ' exception is thrown before Return, so callers never receive an unassigned dt.
            Dim strSQL As String = "SELECT TagID, ItemDescription, CreatedDate " & _
                       "FROM tbRFIDTag"

            Using sqlconn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                sqlconn.Open()

                Using sqlcmd As SqlCeCommand = New SqlCeCommand(strSQL, sqlconn)
                    Using sqlda As SqlCeDataAdapter = New SqlCeDataAdapter(sqlcmd)
                        dt = New DataTable("RFIDTag")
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
    ''' Works as an upsert keyed on TagID: an existence check, then an insert or an update. Each
    ''' step runs on its own connection, and no transaction spans them. Failures from the helpers
    ''' are wrapped again, so the message reads e.g. "clsDBRFIDTag.SaveRFIDTag: Error:
    ''' clsDBRFIDTag.CheckDBRFIDTag: Error: ...".
    ''' </summary>
    Public Shared Sub SaveRFIDTag(ByVal strTagID As String, ByVal strTagDesc As String)
        Try
            'if label does not exist
            If Not CheckRFIDTag(strTagID) Then
                InsertRFIDTag(strTagID, strTagDesc)
            Else
                UpdateRFIDTag(strTagID, strTagDesc)
            End If
        Catch ex As Exception
            Throw New ApplicationException("clsDBRFIDTag.SaveRFIDTag: Error: " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a row stamped with the device's current local time. It does not look for an existing
    ''' row itself, which is why SaveRFIDTag performs that check first.
    ''' </summary>
    Public Shared Sub InsertRFIDTag(ByVal strTagID As String, ByVal strTagDesc As String)
        Try
            Dim strSQL As String = "INSERT INTO [tbRFIDTag] ([TagID] " & _
                                                   ",[ItemDescription] " & _
                                                   ",[CreatedDate]) " & _
                                                "VALUES ( " & _
                                                    " @TagID " & _
                                                    ",@ItemDescription " & _
                                                    ",@CreatedDate); "

            Using sqlconn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                sqlconn.Open()

                Using sqlcmd As SqlCeCommand = New SqlCeCommand(strSQL, sqlconn)
                    With sqlcmd
                        .Parameters.Add(New SqlCeParameter("@TagID", strTagID))
                        .Parameters.Add(New SqlCeParameter("@ItemDescription", strTagDesc))
                        .Parameters.Add(New SqlCeParameter("@CreatedDate", Date.Now))
                    End With

                    sqlcmd.ExecuteNonQuery()
                End Using
                sqlconn.Close()
            End Using
        Catch ex As Exception
            ' Only the message text travels with this exception; no InnerException is set.
            Throw New Exception("clsDBRFIDTag - InsertRFIDtag: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites the description and resets CreatedDate to now, so after a save CreatedDate holds
    ''' the latest save time, not the first. If no row has this TagID, the statement affects zero
    ''' rows and raises nothing.
    ''' </summary>
    Public Shared Sub UpdateRFIDTag(ByVal strTagID As String, ByVal strTagDesc As String)
        Try
            Dim strSQL As String = "UPDATE [tbRFIDTag] " & _
                                    "SET  ItemDescription =@ItemDescription , CreatedDate=@CreatedDate " & _
                                    "WHERE TagID = @TagID"

            Using sqlconn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                sqlconn.Open()

                Using sqlcmd As SqlCeCommand = New SqlCeCommand(strSQL, sqlconn)
                    With sqlcmd
                        .Parameters.Add(New SqlCeParameter("@TagID", strTagID))
                        .Parameters.Add(New SqlCeParameter("@ItemDescription", strTagDesc))
                        .Parameters.Add(New SqlCeParameter("@CreatedDate", Date.Now))
                    End With

                    sqlcmd.ExecuteNonQuery()
                End Using
                sqlconn.Close()
            End Using
        Catch ex As Exception
            Throw New Exception("clsDBRFIDTag - UpdateRFIDTag: " & ex.Message)
        End Try
    End Sub
End Class
