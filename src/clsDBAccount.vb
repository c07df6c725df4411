' Checks whether an account name exists, either in the local SQL Server Compact table tbAccount or
' among the account points of a SQL Server database. Each method runs a parameterised COUNT and
' returns True when it is above zero. Each call opens and disposes its own connection from
' connection strings held elsewhere in the program.
Option Explicit On
Option Strict On

Imports System.Data.SqlServerCe
Imports System.Data.SqlClient

Public Class clsDBAccount

    Public Shared Function CheckAccountCE(ByVal strAccount As String) As Boolean

        Dim strSql As String

        Try
            strSql = "SELECT Count(Name) FROM tbAccount WHERE Name=@Name"

            Using cnSql As New SqlCeConnection(g_strConnectionString)
                cnSql.Open()
                Using cmdSel As New SqlCeCommand(strSql, cnSql)
                    cmdSel.Parameters.Add(New SqlCeParameter("@Name", strAccount))
                    Dim intCount As Integer = CType(cmdSel.ExecuteScalar(), Integer)
                    If intCount > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                End Using
            End Using

        Catch ex As Exception
            ' Every failure, including connection errors, is rethrown as ApplicationException with
            ' the original kept as InnerException.
            Throw New ApplicationException("clsDBAccount.CheckAccount: Error: " & ex.Message, ex)
        End Try

    End Function

    Public Shared Function CheckAccountSQL(ByVal strAccount As String) As Boolean

        Dim strSql As String

        Try
            strSql = "SELECT Count(NAME)"
            strSql = strSql & " FROM DBSosst..SRG_POINT"
            ' The point must belong to the structure named Account whose group is described as
            ' Financials.
            strSql = strSql & " WHERE STRUCTURE_ID= (SELECT STRUCTURE_ID FROM DBSosst..SRG_STRUCTURE WHERE NAME = 'Account'"
            strSql = strSql & " AND GROUP_ID = (SELECT GROUP_ID FROM DBSosst..ROB_OBJECT_GROUP WHERE GROUP_DESCRP='Financials'))"
            strSql = strSql & " AND ENABLED='TRUE' AND TYPE = 'D'"
            strSql = strSql & " AND [NAME]=@Name"
            ' Rows whose description contains "LOSED" or "losed" are left out; listing both forms
            ' keeps the filter working under a case-sensitive collation.
            strSql = strSql & " AND DESCRIPTION NOT LIKE '%LOSED%' AND DESCRIPTION NOT LIKE '%losed%'"

            Using cnSql As New SqlClient.SqlConnection(g_strSQLConnectionString)
                cnSql.Open()
                Using cmdSel As New SqlClient.SqlCommand(strSql, cnSql)
                    cmdSel.Parameters.Add(New SqlClient.SqlParameter("@Name", strAccount))
                    Dim intCount As Integer = CType(cmdSel.ExecuteScalar(), Integer)
                    If intCount > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                End Using
            End Using

        Catch ex As SqlException
            ' Only SqlException is caught and rewrapped; any other exception propagates as thrown.
            Throw New ApplicationException("clsDBAccount.CheckAccountSQL: Error: " & ex.Message, ex)
        End Try

    End Function

End Class
