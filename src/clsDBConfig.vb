' Loads every row of tbConfig from the local SQL Server Compact database into a DataTable named
' "tbConfig". Each call opens and disposes its own connection, and any failure is rethrown as an
' ApplicationException that keeps the original as InnerException.
Imports System.Data
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient

Public Class clsDBConfig

    Public Shared Function GetTable() As DataTable
        Try
            ' There is no WHERE or ORDER BY, so all rows come back in whatever order the engine
            ' returns them.
            Dim strSQL As String = "SELECT * FROM tbConfig"
            Using cn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                cn.Open()
                Using cmd As SqlCeCommand = New SqlCeCommand(strSQL, cn)
                    Using da As SqlCeDataAdapter = New SqlCeDataAdapter(cmd)
                        Dim dt As DataTable = New DataTable("tbConfig")
                        da.Fill(dt)
                        Return dt
                    End Using
                End Using
                cn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBStocktake.GetStocktake: Error retrieving data from table ""Stocktake"": " + ex.Message, ex)
        End Try
    End Function

End Class
