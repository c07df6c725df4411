' Lists units of measure from one of two sources: the local SQL Server Compact table
' tbUnitOfMeasure, or the unit_of_measure table on the SQL Server behind g_strSQLConnectionString.
' Both return a DataTable named "UnitOfMeasure" with one UnitOfMeasure column sorted ascending, so
' callers can use either source the same way.
Imports System.Data.SqlClient
Imports System.data.SqlServerCe

Public Class clsDBUOM
    ''' <summary>
    ''' Get all the UOM from SQL Compact
    ''' </summary>
    Public Shared Function GetUOMCE() As DataTable
        Dim dt As DataTable
        Try
            Dim strSQL As String = "SELECT [UnitOfMeasure] FROM [tbUnitOfMeasure] ORDER BY UnitOfMeasure ASC"
            Using sqlconn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                sqlconn.Open()

                Using sqlcmd As SqlCeCommand = New SqlCeCommand(strSQL, sqlconn)
                    Using sqlda As SqlCeDataAdapter = New SqlCeDataAdapter(sqlcmd)

                        dt = New DataTable("UnitOfMeasure")
                        sqlda.Fill(dt)
                    End Using
                End Using

                sqlconn.Close()
            End Using

        Catch ex As Exception
            Throw New ApplicationException("clsDBUOM.GetUOMCE: Error retrieving data from table ""tbUnitOfMeasure"": " & ex.Message, ex)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Get all the UOM from SQL Server
    ''' </summary>
    Public Shared Function GetUOMSQL() As DataTable
        Dim dt As DataTable
        Try
            ' Values are trimmed and aliased to match the local column name. Sorting on the
            ' trimmed value keeps leading or trailing padding from affecting the order.
            Dim strSQL As String = "SELECT LTRIM(RTRIM(unit_of_measure)) as [UnitOfMeasure]"
            strSQL += " FROM DBSuomm.[dbo].[unit_of_measure]"
            strSQL += " ORDER BY LTRIM(RTRIM(unit_of_measure)) ASC"

            Using sqlconn As SqlConnection = New SqlConnection(g_strSQLConnectionString)
                sqlconn.Open()

                Using sqlcmd As SqlCommand = New SqlCommand(strSQL, sqlconn)
                    Using sqlda As SqlDataAdapter = New SqlDataAdapter(sqlcmd)

                        dt = New DataTable("UnitOfMeasure")
                        sqlda.Fill(dt)
                    End Using
                End Using
                sqlconn.Close()
            End Using

        Catch ex As SqlException
            ' Only SqlException is wrapped here; other exceptions propagate as they are.
            Throw New ApplicationException("clsDBUOM.GetUOMSQL: Error retrieving data from table ""tbUnitOfMeasure"": " & ex.Message, ex)
        End Try
        Return dt
    End Function
End Class
