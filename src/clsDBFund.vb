' Checks whether a fund name is valid. CheckFundCE counts matching names in the local tbFund table
' over SQL Server Compact. CheckFundSQL counts matching rows in SRG_POINT on the SQL Server
' reached through g_strSQLConnectionString. Each returns True when the count is above zero.
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient

Public Class clsDBFund

    Public Shared Function CheckFundCE(ByVal strFund As String) As Boolean
        Try
            Dim strSQL As String = "SELECT Count(Name) FROM tbFund WHERE Name=@Name"
            Using cn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                cn.Open()
                Using cmd As SqlCeCommand = New SqlCeCommand(strSQL, cn)
                    cmd.Parameters.Add(New SqlCeParameter("@Name", strFund))
                    ' COUNT returns a single number, so a name that is not in tbFund gives zero
                    ' and False, never Nothing.
                    Dim count As Integer = cmd.ExecuteScalar
                    If count > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                End Using
            End Using

        Catch ex As Exception
            Throw New ApplicationException("clsDBFund.CheckFund: Error: " + ex.Message, ex)
        End Try
    End Function

    Public Shared Function CheckFundSQL(ByVal strFund As String) As Boolean
        Try
            Dim strSQL As String = "SELECT Count(NAME)"
            strSQL += " FROM DBSosst..SRG_POINT"
            ' The structure and group IDs are found by name through scalar subqueries. If either
            ' name has no row, the comparison yields no match and the count is zero. If either
            ' name matches more than one row, SQL Server raises an error, and that error is
            ' wrapped below.
            strSQL += " WHERE (STRUCTURE_ID= (SELECT STRUCTURE_ID FROM DBSosst..SRG_STRUCTURE WHERE NAME = 'Fund')"
            strSQL += " AND GROUP_ID = (SELECT GROUP_ID FROM DBSosst..ROB_OBJECT_GROUP WHERE GROUP_DESCRP='Financials'))"
            strSQL += " AND ENABLED='TRUE' AND TYPE='D'"
            strSQL += " AND [Name]=@Name"
            ' Two patterns are used, so that "CLOSED" is excluded by '%LOSED%' and "Closed" or
            ' "closed" by '%losed%'. Other mixed-case spellings are excluded only if the column's
            ' collation ignores case.
            strSQL += " AND DESCRIPTION NOT LIKE '%LOSED%' AND DESCRIPTION NOT LIKE '%losed%'"

            Using cn As SqlConnection = New SqlConnection(g_strSQLConnectionString)
                cn.Open()
                Using cmd As SqlCommand = New SqlCommand(strSQL, cn)
                    cmd.Parameters.Add(New SqlParameter("@Name", strFund))
                    Dim count As Integer = cmd.ExecuteScalar
                    If count > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                End Using
            End Using

        Catch ex As SqlException
            ' As with the cost centre check, only SqlException is wrapped; any other exception
            ' passes through as it is.
            Throw New ApplicationException("clsDBFund.CheckFundSQL: Error: " + ex.Message, ex)
        End Try
    End Function

End Class
