' Checks whether a project name exists, either in tbProject of a SQL Server Compact database or
' among the enabled financial project points on the server. Both methods run a COUNT query with
' the name as a parameter on their own connection. They return True when the count is above zero.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Public Class clsDBProject
    Public Shared Function CheckProjectCE(ByVal strProject As String) As Boolean
        Try
            ' Casting both sides to varbinary compares raw bytes, so letter case and trailing
            ' spaces must match exactly: "Alpha" does not match a stored "ALPHA".
            Dim strSelect As String = "SELECT Count(Name) FROM tbProject WHERE CAST(Name as varbinary(100)) = CAST(@Name as varbinary(100))"

            Using sCnn As New SqlCeConnection(g_strConnectionString)
                sCnn.Open()

                Using sCmd As New SqlCeCommand(strSelect, sCnn)
                    sCmd.Parameters.Add(New SqlCeParameter("@Name", strProject))
                    Dim iCount As Integer = CType(sCmd.ExecuteScalar(), Integer)
                    If (iCount > 0) Then
                        Return True
                    Else
                        Return False
                    End If
                End Using

                sCnn.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("clsDBProject.CheckProjectCE: Error: " + ex.Message, ex)
        End Try
    End Function
    Public Shared Function CheckProjectSQL(ByVal strProject As String) As Boolean
        Try
            Dim strSelect As String = "SELECT Count(NAME)"
            strSelect += " FROM DBSosst..SRG_POINT"
            ' Each scalar subquery must return at most one row. More than one structure named
            ' 'Project' or group 'Financials' makes SQL Server raise an error, which arrives as a
            ' SqlException; if none exists, no rows qualify and the result is False.
            strSelect += " WHERE (STRUCTURE_ID= (SELECT STRUCTURE_ID FROM DBSosst..SRG_STRUCTURE WHERE NAME = 'Project')"
            strSelect += " AND GROUP_ID = (SELECT GROUP_ID FROM DBSosst..ROB_OBJECT_GROUP WHERE GROUP_DESCRP='Financials'))"
            strSelect += " AND ENABLED='TRUE' AND TYPE='D'"
            strSelect += " AND [Name]=@Name"
            ' Descriptions are upper-cased before the NOT LIKE tests, so a description such as
            ' "Phase 1 completed" contains COMPLETE and the project counts as absent.
            strSelect += " AND UPPER(DESCRIPTION) NOT LIKE '%CLOSED%'"
            strSelect += " AND UPPER(DESCRIPTION) NOT LIKE '%DECOMMISSION%'  AND UPPER(DESCRIPTION) NOT LIKE '%DISPOSED%'"
            strSelect += " AND UPPER(DESCRIPTION) NOT LIKE '%COMPLETE%'"

            Using sCnn As New SqlConnection(g_strSQLConnectionString)
                sCnn.Open()

                Using sCmd As New SqlCommand(strSelect, sCnn)
                    sCmd.Parameters.Add(New SqlParameter("@Name", strProject))
                    Dim iCount As Integer = CType(sCmd.ExecuteScalar(), Integer)
                    If (iCount > 0) Then
                        Return True
                    Else
                        Return False
                    End If
                End Using

                sCnn.Close()
            End Using
        Catch ex As SqlException
            Throw New ApplicationException("clsDBProject.CheckProjectSQL: Error: " + ex.Message, ex)
        End Try
    End Function
End Class
