' Looks up requestors either in tbRequestor of a SQL Server Compact database or in the server's
' requestor table for site 'DFES'. The single-ID lookups return the requestor's name as a string,
' which is empty when no row is found. The list methods return a DataTable named "tbRequestor"
' whose one column is RequestorID, so both sources give the same shape. Every method opens and
' disposes its own connection.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Public Class clsDBRequestor
#Region "CE DB Functions"
    Public Shared Function GetRequestorCE(ByVal strRequesterID As String) As String
        Dim strName As String = ""
        Try
            ' The varbinary casts make the ID comparison byte-exact, so case and trailing spaces
            ' count; when several rows match, ExecuteScalar returns the Name of the first one.
            Dim sSelect As String = "SELECT [Name] FROM [tbRequestor] WHERE CAST(RequestorID as varbinary(100)) = CAST(@RequestorID as varbinary(100))"

            Using sCnn As New SqlCeConnection(g_strConnectionString)
                sCnn.Open()

                Using sCmd As New SqlCeCommand(sSelect, sCnn)
                    sCmd.Parameters.Add(New SqlCeParameter("@RequestorID", strRequesterID))
                    ' ExecuteScalar returns Nothing when no row matches; concatenating "" turns
                    ' that into an empty string for the caller.
                    strName = sCmd.ExecuteScalar() & ""
                End Using

                sCnn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBRequester.GetRequester: Error retrieving data from table ""tbRequestor"": " + ex.Message, ex)
        End Try
        Return strName
    End Function
    Public Shared Function GetRequestorIDListCE() As DataTable
        Try
            ' There is no filter or ORDER BY, so every ID comes back in whatever order the engine
            ' returns.
            Dim strSelect As String = "SELECT [RequestorID] FROM [tbRequestor]"

            Using sCnn As New SqlCeConnection(g_strConnectionString)
                sCnn.Open()

                Using sCmd As New SqlCeCommand(strSelect, sCnn)
                    Using sAdt As New SqlCeDataAdapter(sCmd)
                        Dim tbRequestor As New DataTable("tbRequestor")
                        sAdt.Fill(tbRequestor)

                        Return tbRequestor
                    End Using
                End Using

                sCnn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBRequester.GetRequesterList: Error retrieving data from table ""tbRequestor"": " + ex.Message, ex)
        End Try
    End Function
#End Region

#Region "SQL DB Functions"
    Public Shared Function GetRequestorSQL(ByVal strRequesterID As String) As String
        Dim strName As String = ""
        Try
            Dim strSelect As String = "SELECT [name]"
            strSelect += " FROM DBSpcde..requestor"
            ' Only the stored ID is trimmed, so a stored " R1 " matches "R1", but an argument with
            ' spaces, such as " R1", matches nothing.
            strSelect += " WHERE LTRIM(RTRIM(requestor_id))=@RequestorID AND site_id IN ('DFES')"

            Using sCnn As New SqlConnection(g_strSQLConnectionString)
                sCnn.Open()

                Using sCmd As New SqlCommand(strSelect, sCnn)
                    sCmd.Parameters.Add(New SqlParameter("@RequestorID", strRequesterID))
                    strName = sCmd.ExecuteScalar() & ""

                    ' The name column is returned untrimmed by the query, so padding is removed
                    ' here.
                    strName = strName.Trim()
                End Using

                sCnn.Close()
            End Using
        Catch ex As SqlException
            Throw New ApplicationException("clsDBRequestor.GetRequestorSQL: Error retrieving data: " + ex.Message, ex)
        End Try
        Return strName
    End Function
    Public Shared Function GetRequestorIDListSQL() As DataTable
        Try
            ' The trimmed ID is aliased RequestorID, so this table has the CE list's column name
            ' and holds IDs in the trimmed form that GetRequestorSQL compares against.
            Dim strSelect As String = "SELECT LTRIM(RTRIM(requestor_id)) as [RequestorID]"
            strSelect += " FROM DBSpcde..requestor"
            strSelect += " WHERE site_id IN ('DFES')"

            Using sCnn As New SqlConnection(g_strSQLConnectionString)
                sCnn.Open()

                Using sCmd As New SqlCommand(strSelect, sCnn)
                    Using sAdt As New SqlDataAdapter(sCmd)
                        Dim tbRequestor As New DataTable("tbRequestor")
                        sAdt.Fill(tbRequestor)

                        Return tbRequestor
                    End Using
                End Using

                sCnn.Close()
            End Using
        Catch ex As SqlException
            Throw New ApplicationException("clsDBRequester.GetRequesterListSQL: Error retrieving data from table ""tbRequestor"": " + ex.Message, ex)
        End Try
    End Function
#End Region
End Class
