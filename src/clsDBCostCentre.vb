' Checks whether a cost centre code exists. CheckCostCentreCE looks in the local tbCostCentre
' table over SQL Server Compact. CheckCostCentreSQL looks in ldr_acct on a SQL Server reached
' through g_strSQLConnectionString. Each one counts matching rows and returns True when the count
' is above zero.
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient

Public Class clsDBCostCentre

    Public Shared Function CheckCostCentreCE(ByVal strCostCentre As String) As Boolean
        Try
            Dim strSQL As String = "SELECT Count(CostCentre) FROM tbCostCentre WHERE CostCentre=@CostCentre"
            Using cn As SqlCeConnection = New SqlCeConnection(g_strConnectionString)
                cn.Open()
                Using cmd As SqlCeCommand = New SqlCeCommand(strSQL, cn)
                    cmd.Parameters.Add(New SqlCeParameter("@CostCentre", strCostCentre))
                    ' COUNT always yields exactly one row, so ExecuteScalar returns a number. An
                    ' unknown code gives zero and therefore False.
                    Dim count As Integer = cmd.ExecuteScalar
                    If count > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                End Using
            End Using

        Catch ex As Exception
            Throw New ApplicationException("clsDBCostCentre.CheckCostCentreCE: Error: " + ex.Message, ex)
        End Try
    End Function

    Public Shared Function CheckCostCentreSQL(ByVal strCostCentre As String) As Boolean
        Try
            ' The stored cost_centre is trimmed before comparing, so a value saved with
            ' surrounding spaces still matches; the argument itself is not trimmed. Only rows with
            ' acct_status_code 'O' and ldr_entity_id 'DFES' are counted.
            Dim strSQL As String = "SELECT COUNT(DISTINCT LTRIM(RTRIM(cost_centre)))"
            strSQL += " FROM DBSglep..ldr_acct WHERE acct_status_code='O'"
            strSQL += " AND ldr_entity_id IN ('DFES')"
            strSQL += " AND LTRIM(RTRIM(cost_centre))=@CostCentre"

            Using cn As SqlConnection = New SqlConnection(g_strSQLConnectionString)
                cn.Open()
                Using cmd As SqlCommand = New SqlCommand(strSQL, cn)
                    cmd.Parameters.Add(New SqlParameter("@CostCentre", strCostCentre))
                    Dim count As Integer = cmd.ExecuteScalar
                    If count > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                End Using
            End Using

        Catch ex As SqlException
            ' Only SqlException is wrapped here. A failure of any other type reaches the caller
            ' unchanged.
            Throw New ApplicationException("clsDBCostCentre.CheckCostCentreSQL: Error: " + ex.Message, ex)
        End Try
    End Function

End Class
